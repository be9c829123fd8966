' Implements the data entity for the ProvDescRescisao table on top of SqlClientEntity. It provides
' typed and string accessors over the current row, ADO parameter factories, and overrides that
' build the INSERT, UPDATE and DELETE commands. Nested WhereClause, AggregateClause and JoinClause
' builders register conditions on the entity's Query, and each caches one object per column until
' it is reset or cleared. Where, Aggregate and Joins are created on first read and reused
' afterwards. The constructor sets QuerySource, which every statement built here uses as the table
' name.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text

Partial Public MustInherit Class _ProvDescRescisao
	Inherits Talledex.UAU.DAL.SqlClientEntity


#Region "Where Clause"
    ''' <summary>
    ''' Filter builder bound to one entity. Its column properties register equality WhereParameters
    ''' on that entity's Query, reached through the entity reference passed to the constructor.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

		''' <summary>
		''' The entity is stored so both this class and its TearOff can reach entity.Query and
		''' entity.QuerySource when registering conditions.
		''' </summary>
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first read and then reused. The TearOff object itself is stateless apart from
		''' its link back to this clause, so sharing one instance is enough.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Uncached access to filters: every read of one of its properties builds a new
		''' WhereParameter and adds it to the query. Reading the same property twice therefore
		''' registers two conditions on that column, for example two separate filters on
		''' Valor_PdRes.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Equality filter on the key column NumCapRH_PdRes, built with the Int parameter from
			''' Parameters and added under QuerySource before it is returned, so the caller can
			''' still adjust the returned object.
			''' </summary>
			Public ReadOnly Property NumCapRH_PdRes() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumCapRH_PdRes, Parameters.NumCapRH_PdRes, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on the key column CodProvDesc_PdRes, using the SmallInt parameter.
			''' It is added to the query on each read.
			''' </summary>
			Public ReadOnly Property CodProvDesc_PdRes() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodProvDesc_PdRes, Parameters.CodProvDesc_PdRes, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on the key column NumRes_PdRes, using the TinyInt parameter. It is
			''' added to the query on each read.
			''' </summary>
			Public ReadOnly Property NumRes_PdRes() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumRes_PdRes, Parameters.NumRes_PdRes, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on CredDeb_PdRes, using the VarChar parameter of size 1.
			''' </summary>
			Public ReadOnly Property CredDeb_PdRes() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CredDeb_PdRes, Parameters.CredDeb_PdRes, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on Valor_PdRes, using the adDouble parameter.
			''' </summary>
			Public ReadOnly Property Valor_PdRes() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Valor_PdRes, Parameters.Valor_PdRes, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on Qtde_PdRes, using the adDouble parameter.
			''' </summary>
			Public ReadOnly Property Qtde_PdRes() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Qtde_PdRes, Parameters.Qtde_PdRes, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on the nullable DataPgto_PdRes column, using the DateTime parameter.
			''' </summary>
			Public ReadOnly Property DataPgto_PdRes() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataPgto_PdRes, Parameters.DataPgto_PdRes, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on Retencao_PdRes, using the Bit parameter.
			''' </summary>
			Public ReadOnly Property Retencao_PdRes() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Retencao_PdRes, Parameters.Retencao_PdRes, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on Cap_PdRes, using the VarChar parameter of size 30.
			''' </summary>
			Public ReadOnly Property Cap_PdRes() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Cap_PdRes, Parameters.Cap_PdRes, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on the nullable NumProc_PdRes column, using the Int parameter.
			''' </summary>
			Public ReadOnly Property NumProc_PdRes() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumProc_PdRes, Parameters.NumProc_PdRes, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on the nullable CapEstorno_PdRes column, using the VarChar parameter
			''' of size 30.
			''' </summary>
			Public ReadOnly Property CapEstorno_PdRes() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CapEstorno_PdRes, Parameters.CapEstorno_PdRes, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Equality filter on the nullable CodESocial_PDRes column, using the VarChar parameter
			''' of size 30.
			''' </summary>
			Public ReadOnly Property CodESocial_PDRes() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodESocial_PDRes, Parameters.CodESocial_PDRes, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference used to reach the owning clause's entity and its Query.
			''' </summary>
			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' Cached access: the first read calls TearOff, which adds the parameter to the query, and
		''' later reads return that same object without adding again. Example: reading
		''' Where.NumCapRH_PdRes three times registers one condition, and after WhereClauseReset the
		''' next read registers a fresh one.
		''' </summary>
		Public ReadOnly Property NumCapRH_PdRes() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumCapRH_PdRes_W Is Nothing Then
					_NumCapRH_PdRes_W = TearOff.NumCapRH_PdRes
				End If
				Return _NumCapRH_PdRes_W
			End Get
		End Property

		''' <summary>
		''' Cached CodProvDesc_PdRes filter, added to the query only on the first read after
		''' construction or reset.
		''' </summary>
		Public ReadOnly Property CodProvDesc_PdRes() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CodProvDesc_PdRes_W Is Nothing Then
					_CodProvDesc_PdRes_W = TearOff.CodProvDesc_PdRes
				End If
				Return _CodProvDesc_PdRes_W
			End Get
		End Property

		''' <summary>
		''' Cached NumRes_PdRes filter, added to the query only on the first read after construction
		''' or reset.
		''' </summary>
		Public ReadOnly Property NumRes_PdRes() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumRes_PdRes_W Is Nothing Then
					_NumRes_PdRes_W = TearOff.NumRes_PdRes
				End If
				Return _NumRes_PdRes_W
			End Get
		End Property

		''' <summary>
		''' Cached CredDeb_PdRes filter, added to the query only on the first read after
		''' construction or reset.
		''' </summary>
		Public ReadOnly Property CredDeb_PdRes() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CredDeb_PdRes_W Is Nothing Then
					_CredDeb_PdRes_W = TearOff.CredDeb_PdRes
				End If
				Return _CredDeb_PdRes_W
			End Get
		End Property

		''' <summary>
		''' Cached Valor_PdRes filter, added to the query only on the first read after construction
		''' or reset.
		''' </summary>
		Public ReadOnly Property Valor_PdRes() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Valor_PdRes_W Is Nothing Then
					_Valor_PdRes_W = TearOff.Valor_PdRes
				End If
				Return _Valor_PdRes_W
			End Get
		End Property

		''' <summary>
		''' Cached Qtde_PdRes filter, added to the query only on the first read after construction
		''' or reset.
		''' </summary>
		Public ReadOnly Property Qtde_PdRes() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Qtde_PdRes_W Is Nothing Then
					_Qtde_PdRes_W = TearOff.Qtde_PdRes
				End If
				Return _Qtde_PdRes_W
			End Get
		End Property

		''' <summary>
		''' Cached DataPgto_PdRes filter, added to the query only on the first read after
		''' construction or reset.
		''' </summary>
		Public ReadOnly Property DataPgto_PdRes() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataPgto_PdRes_W Is Nothing Then
					_DataPgto_PdRes_W = TearOff.DataPgto_PdRes
				End If
				Return _DataPgto_PdRes_W
			End Get
		End Property

		''' <summary>
		''' Cached Retencao_PdRes filter, added to the query only on the first read after
		''' construction or reset.
		''' </summary>
		Public ReadOnly Property Retencao_PdRes() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Retencao_PdRes_W Is Nothing Then
					_Retencao_PdRes_W = TearOff.Retencao_PdRes
				End If
				Return _Retencao_PdRes_W
			End Get
		End Property

		''' <summary>
		''' Cached Cap_PdRes filter, added to the query only on the first read after construction or
		''' reset.
		''' </summary>
		Public ReadOnly Property Cap_PdRes() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Cap_PdRes_W Is Nothing Then
					_Cap_PdRes_W = TearOff.Cap_PdRes
				End If
				Return _Cap_PdRes_W
			End Get
		End Property

		''' <summary>
		''' Cached NumProc_PdRes filter, added to the query only on the first read after
		''' construction or reset.
		''' </summary>
		Public ReadOnly Property NumProc_PdRes() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumProc_PdRes_W Is Nothing Then
					_NumProc_PdRes_W = TearOff.NumProc_PdRes
				End If
				Return _NumProc_PdRes_W
			End Get
		End Property

		''' <summary>
		''' Cached CapEstorno_PdRes filter, added to the query only on the first read after
		''' construction or reset.
		''' </summary>
		Public ReadOnly Property CapEstorno_PdRes() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CapEstorno_PdRes_W Is Nothing Then
					_CapEstorno_PdRes_W = TearOff.CapEstorno_PdRes
				End If
				Return _CapEstorno_PdRes_W
			End Get
		End Property

		''' <summary>
		''' Cached CodESocial_PDRes filter, added to the query only on the first read after
		''' construction or reset.
		''' </summary>
		Public ReadOnly Property CodESocial_PDRes() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CodESocial_PDRes_W Is Nothing Then
					_CodESocial_PDRes_W = TearOff.CodESocial_PDRes
				End If
				Return _CodESocial_PDRes_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column, where Nothing means no filter on that column has been
		''' registered through the cached properties since the last reset.
		''' </summary>
		Private _NumCapRH_PdRes_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodProvDesc_PdRes_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumRes_PdRes_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CredDeb_PdRes_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Valor_PdRes_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Qtde_PdRes_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DataPgto_PdRes_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Retencao_PdRes_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Cap_PdRes_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumProc_PdRes_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CapEstorno_PdRes_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodESocial_PDRes_W As Talledex.UAU.DAL.WhereParameter = Nothing

		''' <summary>
		''' Clears all twelve caches and then flushes the query's where parameters. Both steps are
		''' needed together: clearing only the caches would leave old conditions in the query, and
		''' flushing only the query would leave cached objects that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumCapRH_PdRes_W = Nothing
		_CodProvDesc_PdRes_W = Nothing
		_NumRes_PdRes_W = Nothing
		_CredDeb_PdRes_W = Nothing
		_Valor_PdRes_W = Nothing
		_Qtde_PdRes_W = Nothing
		_DataPgto_PdRes_W = Nothing
		_Retencao_PdRes_W = Nothing
		_Cap_PdRes_W = Nothing
		_NumProc_PdRes_W = Nothing
		_CapEstorno_PdRes_W = Nothing
		_CodESocial_PDRes_W = Nothing
			' Runs after the caches are cleared, so the next cached read rebuilds its parameter
			' and registers it on the now empty list.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Entity whose Query receives every parameter built by this clause and its TearOff.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		''' <summary>
		''' Filled on the first read of TearOff and never cleared, not even by WhereClauseReset.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
    End Class

	''' <summary>
	''' The clause is created once per entity and kept, so its column caches persist across reads
	''' until WhereClauseReset is called.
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
	''' Created once per entity and kept, so aggregate column caches persist until
	''' AggregateClauseReset is called.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property
	
	''' <summary>
	''' Nothing until the matching property is first read.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	#End Region	
	
	#Region "Aggregate Clause"
    ''' <summary>
    ''' Aggregate builder that follows the same pattern as WhereClause. Column properties add
    ''' AggregateParameters to the entity's Query through AddAggregateParameter, without the
    ''' QuerySource argument the where path passes.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

		''' <summary>
		''' Keeps the entity whose Query collects the aggregate parameters.
		''' </summary>
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' Created on first read and reused, like WhereClause.TearOff.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Uncached access: every property read builds a new AggregateParameter from the column
		''' name and its Parameters entry and appends it to the query, so repeated reads add
		''' repeated aggregates.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter
	
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
		''' <summary>
		''' Aggregate on NumCapRH_PdRes, appended to the query on each read and then returned for
		''' further setup by the caller.
		''' </summary>
		Public ReadOnly Property NumCapRH_PdRes() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumCapRH_PdRes, Parameters.NumCapRH_PdRes)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Aggregate on CodProvDesc_PdRes, appended on each read.
		''' </summary>
		Public ReadOnly Property CodProvDesc_PdRes() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodProvDesc_PdRes, Parameters.CodProvDesc_PdRes)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Aggregate on NumRes_PdRes, appended on each read.
		''' </summary>
		Public ReadOnly Property NumRes_PdRes() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumRes_PdRes, Parameters.NumRes_PdRes)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Aggregate on CredDeb_PdRes, appended on each read.
		''' </summary>
		Public ReadOnly Property CredDeb_PdRes() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CredDeb_PdRes, Parameters.CredDeb_PdRes)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Aggregate on Valor_PdRes, appended on each read.
		''' </summary>
		Public ReadOnly Property Valor_PdRes() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Valor_PdRes, Parameters.Valor_PdRes)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Aggregate on Qtde_PdRes, appended on each read.
		''' </summary>
		Public ReadOnly Property Qtde_PdRes() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Qtde_PdRes, Parameters.Qtde_PdRes)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Aggregate on DataPgto_PdRes, appended on each read.
		''' </summary>
		Public ReadOnly Property DataPgto_PdRes() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataPgto_PdRes, Parameters.DataPgto_PdRes)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Aggregate on Retencao_PdRes, appended on each read.
		''' </summary>
		Public ReadOnly Property Retencao_PdRes() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Retencao_PdRes, Parameters.Retencao_PdRes)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Aggregate on Cap_PdRes, appended on each read.
		''' </summary>
		Public ReadOnly Property Cap_PdRes() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Cap_PdRes, Parameters.Cap_PdRes)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Aggregate on NumProc_PdRes, appended on each read.
		''' </summary>
		Public ReadOnly Property NumProc_PdRes() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumProc_PdRes, Parameters.NumProc_PdRes)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Aggregate on CapEstorno_PdRes, appended on each read.
		''' </summary>
		Public ReadOnly Property CapEstorno_PdRes() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CapEstorno_PdRes, Parameters.CapEstorno_PdRes)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Aggregate on CodESocial_PDRes, appended on each read.
		''' </summary>
		Public ReadOnly Property CodESocial_PDRes() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodESocial_PDRes, Parameters.CodESocial_PDRes)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

			''' <summary>
			''' Link back to the owning AggregateClause and, through it, the entity.
			''' </summary>
			Private _clause as AggregateClause
		End Class
	
		''' <summary>
		''' The first read goes through TearOff and appends the aggregate to the query. Later reads
		''' return the cached object until AggregateClauseReset clears it, so
		''' Aggregate.NumCapRH_PdRes read twice adds one aggregate.
		''' </summary>
		Public ReadOnly Property NumCapRH_PdRes() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumCapRH_PdRes_W Is Nothing Then
					_NumCapRH_PdRes_W = TearOff.NumCapRH_PdRes
				End If
				Return _NumCapRH_PdRes_W
			End Get
		End Property

		''' <summary>
		''' Cached CodProvDesc_PdRes aggregate, appended once per reset cycle.
		''' </summary>
		Public ReadOnly Property CodProvDesc_PdRes() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CodProvDesc_PdRes_W Is Nothing Then
					_CodProvDesc_PdRes_W = TearOff.CodProvDesc_PdRes
				End If
				Return _CodProvDesc_PdRes_W
			End Get
		End Property

		''' <summary>
		''' Cached NumRes_PdRes aggregate, appended once per reset cycle.
		''' </summary>
		Public ReadOnly Property NumRes_PdRes() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumRes_PdRes_W Is Nothing Then
					_NumRes_PdRes_W = TearOff.NumRes_PdRes
				End If
				Return _NumRes_PdRes_W
			End Get
		End Property

		''' <summary>
		''' Cached CredDeb_PdRes aggregate, appended once per reset cycle.
		''' </summary>
		Public ReadOnly Property CredDeb_PdRes() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CredDeb_PdRes_W Is Nothing Then
					_CredDeb_PdRes_W = TearOff.CredDeb_PdRes
				End If
				Return _CredDeb_PdRes_W
			End Get
		End Property

		''' <summary>
		''' Cached Valor_PdRes aggregate, appended once per reset cycle.
		''' </summary>
		Public ReadOnly Property Valor_PdRes() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Valor_PdRes_W Is Nothing Then
					_Valor_PdRes_W = TearOff.Valor_PdRes
				End If
				Return _Valor_PdRes_W
			End Get
		End Property

		''' <summary>
		''' Cached Qtde_PdRes aggregate, appended once per reset cycle.
		''' </summary>
		Public ReadOnly Property Qtde_PdRes() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Qtde_PdRes_W Is Nothing Then
					_Qtde_PdRes_W = TearOff.Qtde_PdRes
				End If
				Return _Qtde_PdRes_W
			End Get
		End Property

		''' <summary>
		''' Cached DataPgto_PdRes aggregate, appended once per reset cycle.
		''' </summary>
		Public ReadOnly Property DataPgto_PdRes() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DataPgto_PdRes_W Is Nothing Then
					_DataPgto_PdRes_W = TearOff.DataPgto_PdRes
				End If
				Return _DataPgto_PdRes_W
			End Get
		End Property

		''' <summary>
		''' Cached Retencao_PdRes aggregate, appended once per reset cycle.
		''' </summary>
		Public ReadOnly Property Retencao_PdRes() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Retencao_PdRes_W Is Nothing Then
					_Retencao_PdRes_W = TearOff.Retencao_PdRes
				End If
				Return _Retencao_PdRes_W
			End Get
		End Property

		''' <summary>
		''' Cached Cap_PdRes aggregate, appended once per reset cycle.
		''' </summary>
		Public ReadOnly Property Cap_PdRes() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Cap_PdRes_W Is Nothing Then
					_Cap_PdRes_W = TearOff.Cap_PdRes
				End If
				Return _Cap_PdRes_W
			End Get
		End Property

		''' <summary>
		''' Cached NumProc_PdRes aggregate, appended once per reset cycle.
		''' </summary>
		Public ReadOnly Property NumProc_PdRes() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumProc_PdRes_W Is Nothing Then
					_NumProc_PdRes_W = TearOff.NumProc_PdRes
				End If
				Return _NumProc_PdRes_W
			End Get
		End Property

		''' <summary>
		''' Cached CapEstorno_PdRes aggregate, appended once per reset cycle.
		''' </summary>
		Public ReadOnly Property CapEstorno_PdRes() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CapEstorno_PdRes_W Is Nothing Then
					_CapEstorno_PdRes_W = TearOff.CapEstorno_PdRes
				End If
				Return _CapEstorno_PdRes_W
			End Get
		End Property

		''' <summary>
		''' Cached CodESocial_PDRes aggregate, appended once per reset cycle.
		''' </summary>
		Public ReadOnly Property CodESocial_PDRes() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CodESocial_PDRes_W Is Nothing Then
					_CodESocial_PDRes_W = TearOff.CodESocial_PDRes
				End If
				Return _CodESocial_PDRes_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches, where Nothing means no aggregate on that column has been appended
		''' through the cached properties since the last reset.
		''' </summary>
		Private _NumCapRH_PdRes_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _CodProvDesc_PdRes_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumRes_PdRes_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _CredDeb_PdRes_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Valor_PdRes_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Qtde_PdRes_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DataPgto_PdRes_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Retencao_PdRes_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Cap_PdRes_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumProc_PdRes_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _CapEstorno_PdRes_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _CodESocial_PDRes_W As Talledex.UAU.DAL.AggregateParameter = Nothing

		''' <summary>
		''' Clears every aggregate cache and flushes the query's aggregate parameters, keeping the
		''' caches and the query in step in the same way WhereClauseReset does for filters.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumCapRH_PdRes_W = Nothing
		_CodProvDesc_PdRes_W = Nothing
		_NumRes_PdRes_W = Nothing
		_CredDeb_PdRes_W = Nothing
		_Valor_PdRes_W = Nothing
		_Qtde_PdRes_W = Nothing
		_DataPgto_PdRes_W = Nothing
		_Retencao_PdRes_W = Nothing
		_Cap_PdRes_W = Nothing
		_NumProc_PdRes_W = Nothing
		_CapEstorno_PdRes_W = Nothing
		_CodESocial_PDRes_W = Nothing
			' Must follow the cache clearing so later cached reads append new aggregates to an
			' empty list.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Entity whose Query collects the aggregates.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		''' <summary>
		''' Kept across AggregateClauseReset, like the where TearOff.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
	End Class


    #End Region	

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter so that conditions on this table's columns can be attached to that
    ''' join. Unlike the where and aggregate builders, it talks to the JoinParameter's own
    ''' JoinConditions collection instead of the entity's Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' Only the JoinParameter is stored. Every state change made through this wrapper lands in
        ''' that object, apart from the local column caches.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)

            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first read and reused. It receives the JoinParameter directly, not this
        ''' clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' Column accessors that never duplicate a condition: each one looks up its column name in
        ''' JoinConditions and returns the existing entry if there is one, otherwise it creates and
        ''' registers it.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Returns the join condition for NumCapRH_PdRes. A second read, even through another
            ''' JoinClause wrapping the same JoinParameter, finds the entry already stored under the
            ''' column name and returns it instead of adding another.
            ''' </summary>
            Public ReadOnly Property NumCapRH_PdRes() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition

                    ' The dictionary key is the bare column name, the same string AddJoinCondition
                    ' uses when it is called with no FromJoinClause, so both routes share one
                    ' entry per column.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_PdRes) Then
                        where = _clause.JoinConditions(ColumnNames.NumCapRH_PdRes)
                    Else
                        ' New conditions use the equality operand, the column's entry in
                        ' Parameters, and the table name "ProvDescRescisao", the same text the
                        ' constructor assigns to QuerySource.
                        where = New JoinCondition(ColumnNames.NumCapRH_PdRes, Parameters.NumCapRH_PdRes, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescRescisao")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Finds or creates the CodProvDesc_PdRes join condition, keyed by its column name.
            ''' </summary>
            Public ReadOnly Property CodProvDesc_PdRes() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodProvDesc_PdRes) Then
                        where = _clause.JoinConditions(ColumnNames.CodProvDesc_PdRes)
                    Else
                        where = New JoinCondition(ColumnNames.CodProvDesc_PdRes, Parameters.CodProvDesc_PdRes, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescRescisao")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Finds or creates the NumRes_PdRes join condition, keyed by its column name.
            ''' </summary>
            Public ReadOnly Property NumRes_PdRes() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumRes_PdRes) Then
                        where = _clause.JoinConditions(ColumnNames.NumRes_PdRes)
                    Else
                        where = New JoinCondition(ColumnNames.NumRes_PdRes, Parameters.NumRes_PdRes, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescRescisao")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Finds or creates the CredDeb_PdRes join condition, keyed by its column name.
            ''' </summary>
            Public ReadOnly Property CredDeb_PdRes() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.CredDeb_PdRes) Then
                        where = _clause.JoinConditions(ColumnNames.CredDeb_PdRes)
                    Else
                        where = New JoinCondition(ColumnNames.CredDeb_PdRes, Parameters.CredDeb_PdRes, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescRescisao")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Finds or creates the Valor_PdRes join condition, keyed by its column name.
            ''' </summary>
            Public ReadOnly Property Valor_PdRes() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Valor_PdRes) Then
                        where = _clause.JoinConditions(ColumnNames.Valor_PdRes)
                    Else
                        where = New JoinCondition(ColumnNames.Valor_PdRes, Parameters.Valor_PdRes, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescRescisao")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Finds or creates the Qtde_PdRes join condition, keyed by its column name.
            ''' </summary>
            Public ReadOnly Property Qtde_PdRes() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Qtde_PdRes) Then
                        where = _clause.JoinConditions(ColumnNames.Qtde_PdRes)
                    Else
                        where = New JoinCondition(ColumnNames.Qtde_PdRes, Parameters.Qtde_PdRes, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescRescisao")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Finds or creates the DataPgto_PdRes join condition, keyed by its column name.
            ''' </summary>
            Public ReadOnly Property DataPgto_PdRes() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataPgto_PdRes) Then
                        where = _clause.JoinConditions(ColumnNames.DataPgto_PdRes)
                    Else
                        where = New JoinCondition(ColumnNames.DataPgto_PdRes, Parameters.DataPgto_PdRes, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescRescisao")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Finds or creates the Retencao_PdRes join condition, keyed by its column name.
            ''' </summary>
            Public ReadOnly Property Retencao_PdRes() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Retencao_PdRes) Then
                        where = _clause.JoinConditions(ColumnNames.Retencao_PdRes)
                    Else
                        where = New JoinCondition(ColumnNames.Retencao_PdRes, Parameters.Retencao_PdRes, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescRescisao")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Finds or creates the Cap_PdRes join condition, keyed by its column name.
            ''' </summary>
            Public ReadOnly Property Cap_PdRes() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Cap_PdRes) Then
                        where = _clause.JoinConditions(ColumnNames.Cap_PdRes)
                    Else
                        where = New JoinCondition(ColumnNames.Cap_PdRes, Parameters.Cap_PdRes, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescRescisao")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Finds or creates the NumProc_PdRes join condition, keyed by its column name.
            ''' </summary>
            Public ReadOnly Property NumProc_PdRes() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumProc_PdRes) Then
                        where = _clause.JoinConditions(ColumnNames.NumProc_PdRes)
                    Else
                        where = New JoinCondition(ColumnNames.NumProc_PdRes, Parameters.NumProc_PdRes, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescRescisao")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Finds or creates the CapEstorno_PdRes join condition, keyed by its column name.
            ''' </summary>
            Public ReadOnly Property CapEstorno_PdRes() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.CapEstorno_PdRes) Then
                        where = _clause.JoinConditions(ColumnNames.CapEstorno_PdRes)
                    Else
                        where = New JoinCondition(ColumnNames.CapEstorno_PdRes, Parameters.CapEstorno_PdRes, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescRescisao")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Finds or creates the CodESocial_PDRes join condition, keyed by its column name.
            ''' </summary>
            Public ReadOnly Property CodESocial_PDRes() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodESocial_PDRes) Then
                        where = _clause.JoinConditions(ColumnNames.CodESocial_PDRes)
                    Else
                        where = New JoinCondition(ColumnNames.CodESocial_PDRes, Parameters.CodESocial_PDRes, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescRescisao")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter whose condition collection these accessors read and extend.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
        
        ''' <summary>
        ''' Adds a column to the result columns of the SELECT clause from a joined table
        ''' </summary>
        ''' <param name="ColumnName">The name of the column to be added to the result columns of the SELECT clause</param>
        Public Sub AddResultColumn(ColumnName As String)
            ' Forwards the name as given, with no prefixing or bracketing, to the wrapped
            ' JoinParameter.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears the result columns of the SELECT clause 
        ''' </summary>
        Public Sub ClearResultColumn()
            ' Affects only the wrapped JoinParameter's joined-table result columns.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Cleares the JoinConditions list of a JoinParameter
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Empties the shared collection and also drops every cached column condition. Without
            ' the second step, a cached property would keep returning a condition that is no
            ' longer registered on the join.
            _joinparameter.JoinConditions.Clear()
            _NumCapRH_PdRes_J = Nothing
            _CodProvDesc_PdRes_J = Nothing
            _NumRes_PdRes_J = Nothing
            _CredDeb_PdRes_J = Nothing
            _Valor_PdRes_J = Nothing
            _Qtde_PdRes_J = Nothing
            _DataPgto_PdRes_J = Nothing
            _Retencao_PdRes_J = Nothing
            _Cap_PdRes_J = Nothing
            _NumProc_PdRes_J = Nothing
            _CapEstorno_PdRes_J = Nothing
            _CodESocial_PDRes_J = Nothing
        End Sub


        ''' <summary>
        ''' Method for adding a JoinCondition to this joinClause
        ''' </summary>
        ''' <param name="FromJoinClause">A JoinClause instance to wich the JoinCondition will be added from, for join between joins purposes, if this conditions will join a columnParameter to 
        ''' a parameter of the main table, this parameter must be null</param>
        ''' <param name="ColumnParameter">The column that will be added to the joinedTable.Column condition filter of the JoinCondition</param>
        ''' <param name="Operand">The operand to be used in the join condition</param>
        ''' <returns>A join condition</returns>
        ''' <remarks></remarks>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnName As String

            ' Derives the dictionary key from the parameter name. With FromJoinClause Nothing,
            ' "@NumCapRH_PdRes" becomes "NumCapRH_PdRes". With a FromJoinClause whose JoinedAlias
            ' is J1, it becomes "[J1].[NumCapRH_PdRes]", so the same column joined from two
            ' aliases gets two separate entries.
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' Returning the stored condition for a known key keeps one condition per column name.
            ' In that case the Operand argument is ignored and the existing condition keeps
            ' whatever operand it was created with.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                AddJoinCondition = _joinparameter.JoinConditions(ColumnName)
            Else
                ' Unlike the TearOff accessors, the table name argument is Nothing here.
                AddJoinCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(AddJoinCondition)
            End If

        End Function

        ''' <summary>
        ''' Cached wrapper over TearOff. Because JoinsProxy hands out a new JoinClause on every
        ''' lookup, this cache lasts only as long as the wrapper, but the keyed lookup in TearOff
        ''' still returns the same stored condition.
        ''' </summary>
        Public ReadOnly Property NumCapRH_PdRes() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumCapRH_PdRes_J Is Nothing Then
                    _NumCapRH_PdRes_J = Me.TearOff.NumCapRH_PdRes
                End If
                Return _NumCapRH_PdRes_J
            End Get
        End Property

        ''' <summary>
        ''' Cached CodProvDesc_PdRes join condition for this wrapper.
        ''' </summary>
        Public ReadOnly Property CodProvDesc_PdRes() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodProvDesc_PdRes_J Is Nothing Then
                    _CodProvDesc_PdRes_J = Me.TearOff.CodProvDesc_PdRes
                End If
                Return _CodProvDesc_PdRes_J
            End Get
        End Property

        ''' <summary>
        ''' Cached NumRes_PdRes join condition for this wrapper.
        ''' </summary>
        Public ReadOnly Property NumRes_PdRes() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumRes_PdRes_J Is Nothing Then
                    _NumRes_PdRes_J = Me.TearOff.NumRes_PdRes
                End If
                Return _NumRes_PdRes_J
            End Get
        End Property

        ''' <summary>
        ''' Cached CredDeb_PdRes join condition for this wrapper.
        ''' </summary>
        Public ReadOnly Property CredDeb_PdRes() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CredDeb_PdRes_J Is Nothing Then
                    _CredDeb_PdRes_J = Me.TearOff.CredDeb_PdRes
                End If
                Return _CredDeb_PdRes_J
            End Get
        End Property

        ''' <summary>
        ''' Cached Valor_PdRes join condition for this wrapper.
        ''' </summary>
        Public ReadOnly Property Valor_PdRes() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Valor_PdRes_J Is Nothing Then
                    _Valor_PdRes_J = Me.TearOff.Valor_PdRes
                End If
                Return _Valor_PdRes_J
            End Get
        End Property

        ''' <summary>
        ''' Cached Qtde_PdRes join condition for this wrapper.
        ''' </summary>
        Public ReadOnly Property Qtde_PdRes() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Qtde_PdRes_J Is Nothing Then
                    _Qtde_PdRes_J = Me.TearOff.Qtde_PdRes
                End If
                Return _Qtde_PdRes_J
            End Get
        End Property

        ''' <summary>
        ''' Cached DataPgto_PdRes join condition for this wrapper.
        ''' </summary>
        Public ReadOnly Property DataPgto_PdRes() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataPgto_PdRes_J Is Nothing Then
                    _DataPgto_PdRes_J = Me.TearOff.DataPgto_PdRes
                End If
                Return _DataPgto_PdRes_J
            End Get
        End Property

        ''' <summary>
        ''' Cached Retencao_PdRes join condition for this wrapper.
        ''' </summary>
        Public ReadOnly Property Retencao_PdRes() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Retencao_PdRes_J Is Nothing Then
                    _Retencao_PdRes_J = Me.TearOff.Retencao_PdRes
                End If
                Return _Retencao_PdRes_J
            End Get
        End Property

        ''' <summary>
        ''' Cached Cap_PdRes join condition for this wrapper.
        ''' </summary>
        Public ReadOnly Property Cap_PdRes() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Cap_PdRes_J Is Nothing Then
                    _Cap_PdRes_J = Me.TearOff.Cap_PdRes
                End If
                Return _Cap_PdRes_J
            End Get
        End Property

        ''' <summary>
        ''' Cached NumProc_PdRes join condition for this wrapper.
        ''' </summary>
        Public ReadOnly Property NumProc_PdRes() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumProc_PdRes_J Is Nothing Then
                    _NumProc_PdRes_J = Me.TearOff.NumProc_PdRes
                End If
                Return _NumProc_PdRes_J
            End Get
        End Property

        ''' <summary>
        ''' Cached CapEstorno_PdRes join condition for this wrapper.
        ''' </summary>
        Public ReadOnly Property CapEstorno_PdRes() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapEstorno_PdRes_J Is Nothing Then
                    _CapEstorno_PdRes_J = Me.TearOff.CapEstorno_PdRes
                End If
                Return _CapEstorno_PdRes_J
            End Get
        End Property

        ''' <summary>
        ''' Cached CodESocial_PDRes join condition for this wrapper.
        ''' </summary>
        Public ReadOnly Property CodESocial_PDRes() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodESocial_PDRes_J Is Nothing Then
                    _CodESocial_PDRes_J = Me.TearOff.CodESocial_PDRes
                End If
                Return _CodESocial_PDRes_J
            End Get
        End Property

        ''' <summary>
        ''' Per-wrapper caches, reset only by ClearJoinConditions.
        ''' </summary>
        Private _NumCapRH_PdRes_J As JoinCondition = Nothing
        Private _CodProvDesc_PdRes_J As JoinCondition = Nothing
        Private _NumRes_PdRes_J As JoinCondition = Nothing
        Private _CredDeb_PdRes_J As JoinCondition = Nothing
        Private _Valor_PdRes_J As JoinCondition = Nothing
        Private _Qtde_PdRes_J As JoinCondition = Nothing
        Private _DataPgto_PdRes_J As JoinCondition = Nothing
        Private _Retencao_PdRes_J As JoinCondition = Nothing
        Private _Cap_PdRes_J As JoinCondition = Nothing
        Private _NumProc_PdRes_J As JoinCondition = Nothing
        Private _CapEstorno_PdRes_J As JoinCondition = Nothing
        Private _CodESocial_PDRes_J As JoinCondition = Nothing


        ''' <summary>
        ''' Also read by other JoinClause instances in AddJoinCondition to obtain their JoinedAlias.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Join list handed to the entity's Query, adding alias-based lookup that returns typed
    ''' JoinClause wrappers for this table's columns.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                ' An unknown alias yields Nothing rather than an exception. A known alias yields a
                ' new JoinClause around the stored JoinParameter, so wrapper caches are not shared
                ' between lookups.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get

        End Property

    End Class

#End Region

#Region "Query Building"
    ''' <summary>
    ''' QuerySource set here names the table in LoadAll, LoadByPrimaryKey, the INSERT and DELETE
    ''' commands, the where parameters and the join conditions.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ProvDescRescisao"
	End Sub

	''' <summary>
	''' Only forwards to the base AddNew. The info-based overload in the partial class calls this
	''' path when it needs a new row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub
	
	
	''' <summary>
	''' Loads every row with a plain text command and no parameter list. The return value is
	''' whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing
		
	
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Arguments arrive in the order CodProvDesc_PdRes, NumCapRH_PdRes, NumRes_PdRes, matching
	''' GetPrimaryKeyFields. Their types Int16, Int32 and Byte match the SmallInt, Int and TinyInt
	''' parameters they are bound to.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(CodProvDesc_PdRes As Int16, NumCapRH_PdRes As Int32, NumRes_PdRes As Byte) As Boolean

		Dim listParameters As ListDictionary = New ListDictionary
	    Dim paramWhere As String = ""

		' The list must be filled before CriaDeclaracaoParametros reads it. NumCapRH_PdRes is
		' added first regardless of the argument order.
		listParameters.Add(Parameters.NumCapRH_PdRes, NumCapRH_PdRes)
		listParameters.Add(Parameters.CodProvDesc_PdRes, CodProvDesc_PdRes)
		listParameters.Add(Parameters.NumRes_PdRes, NumRes_PdRes)

		' The SQL starts with the text built from the parameter list, and the SELECT is appended
		' after it.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
	    ' At this point paramWhere is still empty, so sql ends with " WHERE ". The condition is
	    ' attached only in the LoadFromSql call below.
	    sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & paramWhere 
		
        ' Supplies the key condition that completes the WHERE started above. Moving this call
        ' before the SELECT line would change nothing, because the variable is concatenated later.
        paramWhere = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql & paramWhere, listParameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Returns one shared ProvDescRescisaoColumnNames instance per entity, built on first call, for
	''' callers that need the column names as object properties.
	''' </summary>
	Public Function ColumnNamesCOM() As ProvDescRescisaoColumnNames

		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New ProvDescRescisaoColumnNames
		End If

		Return _columnNamesCOM

	End Function

	Private _columnNamesCOM As ProvDescRescisaoColumnNames
	
	#End Region	
	
	#Region "Properties" 
	''' <summary>
	''' Typed accessor over the current row. Both the MyFields slot and the column name are passed
	''' to GetField, and the Integer type pairs with the Int parameter, so a type change must touch
	''' the property, the helper pair and Parameters together.
	''' </summary>
	Public Overridable Property [NumCapRH_PdRes] As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(_fields.NumCapRH_PdRes, ColumnNames.NumCapRH_PdRes))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(_fields.NumCapRH_PdRes, ColumnNames.NumCapRH_PdRes), Value)
		End Set
	End Property

	''' <summary>
	''' Short accessor over the SmallInt key column, using GetShort and SetShort.
	''' </summary>
	Public Overridable Property [CodProvDesc_PdRes] As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(_fields.CodProvDesc_PdRes, ColumnNames.CodProvDesc_PdRes))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(_fields.CodProvDesc_PdRes, ColumnNames.CodProvDesc_PdRes), Value)
		End Set
	End Property

	''' <summary>
	''' Byte accessor over the TinyInt key column. Values outside 0 to 255 cannot be passed, by the
	''' Byte type itself.
	''' </summary>
	Public Overridable Property [NumRes_PdRes] As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(_fields.NumRes_PdRes, ColumnNames.NumRes_PdRes))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(_fields.NumRes_PdRes, ColumnNames.NumRes_PdRes), Value)
		End Set
	End Property

	''' <summary>
	''' String accessor over CredDeb_PdRes, whose parameter is VarChar with size 1. ValidaDados
	''' rejects Nothing here.
	''' </summary>
	Public Overridable Property [CredDeb_PdRes] As String
		Get
			Return MyBase.GetString(MyBase.GetField(_fields.CredDeb_PdRes, ColumnNames.CredDeb_PdRes))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(_fields.CredDeb_PdRes, ColumnNames.CredDeb_PdRes), Value)
		End Set
	End Property

	''' <summary>
	''' Double accessor, paired with the adDouble parameter that also receives 18 and 6.
	''' </summary>
	Public Overridable Property [Valor_PdRes] As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(_fields.Valor_PdRes, ColumnNames.Valor_PdRes))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(_fields.Valor_PdRes, ColumnNames.Valor_PdRes), Value)
		End Set
	End Property

	''' <summary>
	''' Double accessor, with the same parameter shape as Valor_PdRes.
	''' </summary>
	Public Overridable Property [Qtde_PdRes] As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(_fields.Qtde_PdRes, ColumnNames.Qtde_PdRes))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(_fields.Qtde_PdRes, ColumnNames.Qtde_PdRes), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime accessor for a column that may be null. Use IsColumnNull or s_DataPgto_PdRes to
	''' tell null apart from a stored date.
	''' </summary>
	Public Overridable Property [DataPgto_PdRes] As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(_fields.DataPgto_PdRes, ColumnNames.DataPgto_PdRes))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(_fields.DataPgto_PdRes, ColumnNames.DataPgto_PdRes), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean accessor over the Bit column.
	''' </summary>
	Public Overridable Property [Retencao_PdRes] As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(_fields.Retencao_PdRes, ColumnNames.Retencao_PdRes))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(_fields.Retencao_PdRes, ColumnNames.Retencao_PdRes), Value)
		End Set
	End Property

	''' <summary>
	''' String accessor over the VarChar 30 column Cap_PdRes. ValidaDados rejects Nothing here.
	''' </summary>
	Public Overridable Property [Cap_PdRes] As String
		Get
			Return MyBase.GetString(MyBase.GetField(_fields.Cap_PdRes, ColumnNames.Cap_PdRes))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(_fields.Cap_PdRes, ColumnNames.Cap_PdRes), Value)
		End Set
	End Property

	''' <summary>
	''' Integer accessor for the nullable NumProc_PdRes column.
	''' </summary>
	Public Overridable Property [NumProc_PdRes] As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(_fields.NumProc_PdRes, ColumnNames.NumProc_PdRes))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(_fields.NumProc_PdRes, ColumnNames.NumProc_PdRes), Value)
		End Set
	End Property

	''' <summary>
	''' String accessor for the nullable VarChar 30 column CapEstorno_PdRes.
	''' </summary>
	Public Overridable Property [CapEstorno_PdRes] As String
		Get
			Return MyBase.GetString(MyBase.GetField(_fields.CapEstorno_PdRes, ColumnNames.CapEstorno_PdRes))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(_fields.CapEstorno_PdRes, ColumnNames.CapEstorno_PdRes), Value)
		End Set
	End Property

	''' <summary>
	''' String accessor for the nullable VarChar 30 column CodESocial_PDRes.
	''' </summary>
	Public Overridable Property [CodESocial_PDRes] As String
		Get
			Return MyBase.GetString(MyBase.GetField(_fields.CodESocial_PDRes, ColumnNames.CodESocial_PDRes))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(_fields.CodESocial_PDRes, ColumnNames.CodESocial_PDRes), Value)
		End Set
	End Property


	''' <summary>
	''' String view of the column in which String.Empty and database null map to each other.
	''' Example: assigning "" sets the column null and returns without converting, and reading it
	''' back then gives "". Any other text is converted by SetIntegerAsString and stored through the
	''' typed property.
	''' </summary>
	Public Overridable Property s_NumCapRH_PdRes As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumCapRH_PdRes) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(_fields.NumCapRH_PdRes, ColumnNames.NumCapRH_PdRes))
		End Get
		Set(ByVal Value As String)
			' The early Return keeps the converter from ever seeing an empty string.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumCapRH_PdRes)
				Return
			End If		
			Me.NumCapRH_PdRes = MyBase.SetIntegerAsString(Value)
		End Set
	End Property

	''' <summary>
	''' Empty string and null map to each other, and other text goes through SetShortAsString into
	''' the typed key property.
	''' </summary>
	Public Overridable Property s_CodProvDesc_PdRes As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodProvDesc_PdRes) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(_fields.CodProvDesc_PdRes, ColumnNames.CodProvDesc_PdRes))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodProvDesc_PdRes)
				Return
			End If		
			Me.CodProvDesc_PdRes = MyBase.SetShortAsString(Value)
		End Set
	End Property

	''' <summary>
	''' Empty string and null map to each other, and other text goes through SetByteAsString into
	''' the typed key property.
	''' </summary>
	Public Overridable Property s_NumRes_PdRes As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumRes_PdRes) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(_fields.NumRes_PdRes, ColumnNames.NumRes_PdRes))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumRes_PdRes)
				Return
			End If		
			Me.NumRes_PdRes = MyBase.SetByteAsString(Value)
		End Set
	End Property

	''' <summary>
	''' Empty string stores null instead of an empty VarChar, so "" and Nothing both fail
	''' ValidaDados for CredDeb_PdRes once read back through GetInfoData.
	''' </summary>
	Public Overridable Property s_CredDeb_PdRes As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CredDeb_PdRes) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(_fields.CredDeb_PdRes, ColumnNames.CredDeb_PdRes))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CredDeb_PdRes)
				Return
			End If		
			Me.CredDeb_PdRes = MyBase.SetStringAsString(Value)
		End Set
	End Property

	''' <summary>
	''' Empty string and null map to each other, and other text is converted by SetDoubleAsString.
	''' </summary>
	Public Overridable Property s_Valor_PdRes As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Valor_PdRes) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(_fields.Valor_PdRes, ColumnNames.Valor_PdRes))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Valor_PdRes)
				Return
			End If		
			Me.Valor_PdRes = MyBase.SetDoubleAsString(Value)
		End Set
	End Property

	''' <summary>
	''' Empty string and null map to each other, and other text is converted by SetDoubleAsString.
	''' </summary>
	Public Overridable Property s_Qtde_PdRes As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Qtde_PdRes) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(_fields.Qtde_PdRes, ColumnNames.Qtde_PdRes))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Qtde_PdRes)
				Return
			End If		
			Me.Qtde_PdRes = MyBase.SetDoubleAsString(Value)
		End Set
	End Property

	''' <summary>
	''' Empty string and null map to each other, and other text is converted by SetDateTimeAsString.
	''' </summary>
	Public Overridable Property s_DataPgto_PdRes As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataPgto_PdRes) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(_fields.DataPgto_PdRes, ColumnNames.DataPgto_PdRes))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataPgto_PdRes)
				Return
			End If		
			Me.DataPgto_PdRes = MyBase.SetDateTimeAsString(Value)
		End Set
	End Property

	''' <summary>
	''' Empty string and null map to each other, and other text is converted by SetBooleanAsString.
	''' </summary>
	Public Overridable Property s_Retencao_PdRes As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Retencao_PdRes) Then
				Return String.Empty
			End If
			Return MyBase.GetBooleanAsString(MyBase.GetField(_fields.Retencao_PdRes, ColumnNames.Retencao_PdRes))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Retencao_PdRes)
				Return
			End If		
			Me.Retencao_PdRes = MyBase.SetBooleanAsString(Value)
		End Set
	End Property

	''' <summary>
	''' As with CredDeb_PdRes, an empty string is stored as null rather than as an empty text.
	''' </summary>
	Public Overridable Property s_Cap_PdRes As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Cap_PdRes) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(_fields.Cap_PdRes, ColumnNames.Cap_PdRes))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Cap_PdRes)
				Return
			End If		
			Me.Cap_PdRes = MyBase.SetStringAsString(Value)
		End Set
	End Property

	''' <summary>
	''' Empty string and null map to each other, and other text is converted by SetIntegerAsString.
	''' </summary>
	Public Overridable Property s_NumProc_PdRes As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumProc_PdRes) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(_fields.NumProc_PdRes, ColumnNames.NumProc_PdRes))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumProc_PdRes)
				Return
			End If		
			Me.NumProc_PdRes = MyBase.SetIntegerAsString(Value)
		End Set
	End Property

	''' <summary>
	''' Empty string and null map to each other, and other text passes through SetStringAsString.
	''' </summary>
	Public Overridable Property s_CapEstorno_PdRes As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CapEstorno_PdRes) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(_fields.CapEstorno_PdRes, ColumnNames.CapEstorno_PdRes))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CapEstorno_PdRes)
				Return
			End If		
			Me.CapEstorno_PdRes = MyBase.SetStringAsString(Value)
		End Set
	End Property

	''' <summary>
	''' Empty string and null map to each other, and other text passes through SetStringAsString.
	''' </summary>
	Public Overridable Property s_CodESocial_PDRes As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodESocial_PDRes) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(_fields.CodESocial_PDRes, ColumnNames.CodESocial_PDRes))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodESocial_PDRes)
				Return
			End If		
			Me.CodESocial_PDRes = MyBase.SetStringAsString(Value)
		End Set
	End Property


	#End Region

	#Region "String Properties" 

	#End Region	

	#Region "Fields Struct"  
	
	''' <summary>
	''' One instance per entity, whose slots are handed to GetField by every typed accessor.
	''' </summary>
	Private _fields As New MyFields
	
	''' <summary>
	''' Holds one UAUADODB.Field slot per column, named after the column. Its only use here is as
	''' the first argument of GetField in the accessors above.
	''' </summary>
	Private class MyFields
	
		Public Property [NumCapRH_PdRes] As UAUADODB.Field
			Get
				Return _NumCapRH_PdRes
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumCapRH_PdRes = Value
			End Set
		End Property
		
		Public Property [CodProvDesc_PdRes] As UAUADODB.Field
			Get
				Return _CodProvDesc_PdRes
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodProvDesc_PdRes = Value
			End Set
		End Property
		
		Public Property [NumRes_PdRes] As UAUADODB.Field
			Get
				Return _NumRes_PdRes
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumRes_PdRes = Value
			End Set
		End Property
		
		Public Property [CredDeb_PdRes] As UAUADODB.Field
			Get
				Return _CredDeb_PdRes
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CredDeb_PdRes = Value
			End Set
		End Property
		
		Public Property [Valor_PdRes] As UAUADODB.Field
			Get
				Return _Valor_PdRes
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Valor_PdRes = Value
			End Set
		End Property
		
		Public Property [Qtde_PdRes] As UAUADODB.Field
			Get
				Return _Qtde_PdRes
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Qtde_PdRes = Value
			End Set
		End Property
		
		Public Property [DataPgto_PdRes] As UAUADODB.Field
			Get
				Return _DataPgto_PdRes
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataPgto_PdRes = Value
			End Set
		End Property
		
		Public Property [Retencao_PdRes] As UAUADODB.Field
			Get
				Return _Retencao_PdRes
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Retencao_PdRes = Value
			End Set
		End Property
		
		Public Property [Cap_PdRes] As UAUADODB.Field
			Get
				Return _Cap_PdRes
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Cap_PdRes = Value
			End Set
		End Property
		
		Public Property [NumProc_PdRes] As UAUADODB.Field
			Get
				Return _NumProc_PdRes
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumProc_PdRes = Value
			End Set
		End Property
		
		Public Property [CapEstorno_PdRes] As UAUADODB.Field
			Get
				Return _CapEstorno_PdRes
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CapEstorno_PdRes = Value
			End Set
		End Property
		
		Public Property [CodESocial_PDRes] As UAUADODB.Field
			Get
				Return _CodESocial_PDRes
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodESocial_PDRes = Value
			End Set
		End Property
		

		''' <summary>
		''' Backing slots that start as Nothing and are written only through the properties above.
		''' </summary>
		Private _NumCapRH_PdRes As UAUADODB.Field
		Private _CodProvDesc_PdRes As UAUADODB.Field
		Private _NumRes_PdRes As UAUADODB.Field
		Private _CredDeb_PdRes As UAUADODB.Field
		Private _Valor_PdRes As UAUADODB.Field
		Private _Qtde_PdRes As UAUADODB.Field
		Private _DataPgto_PdRes As UAUADODB.Field
		Private _Retencao_PdRes As UAUADODB.Field
		Private _Cap_PdRes As UAUADODB.Field
		Private _NumProc_PdRes As UAUADODB.Field
		Private _CapEstorno_PdRes As UAUADODB.Field
		Private _CodESocial_PDRes As UAUADODB.Field

	End Class
	#End Region 	

	#Region "Parameters"
    ''' <summary>
    ''' Factories for the ADO parameters of each column. Each read calls CriaADODBAParameter again
    ''' rather than returning a stored object, and the name, with "@" removed, is also the column
    ''' name used in the INSERT text and as a join key.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property NumCapRH_PdRes As UAUADODB.Parameter
            Get
                ' Int parameter for the key column NumCapRH_PdRes, with size argument 0.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_PdRes", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodProvDesc_PdRes As UAUADODB.Parameter
            Get
                ' SmallInt parameter for the key column CodProvDesc_PdRes.
                Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc_PdRes", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumRes_PdRes As UAUADODB.Parameter
            Get
                ' TinyInt parameter for the key column NumRes_PdRes.
                Return UAUADODBUtil.CriaADODBAParameter("@NumRes_PdRes", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CredDeb_PdRes As UAUADODB.Parameter
            Get
                ' VarChar parameter of size 1.
                Return UAUADODBUtil.CriaADODBAParameter("@CredDeb_PdRes", SqlDbType.VarChar, 1)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_PdRes As UAUADODB.Parameter
            Get
                ' Built through the overload that takes an ADO DataTypeEnum plus 18 and 6, unlike
                ' the SqlDbType-based parameters around it.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_PdRes", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Qtde_PdRes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_PdRes", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DataPgto_PdRes As UAUADODB.Parameter
            Get
                ' DateTime parameter for the nullable payment date column.
                Return UAUADODBUtil.CriaADODBAParameter("@DataPgto_PdRes", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Retencao_PdRes As UAUADODB.Parameter
            Get
                ' Bit parameter matching the Boolean accessor.
                Return UAUADODBUtil.CriaADODBAParameter("@Retencao_PdRes", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Cap_PdRes As UAUADODB.Parameter
            Get
                ' VarChar parameter of size 30, the same size used for CapEstorno_PdRes and
                ' CodESocial_PDRes.
                Return UAUADODBUtil.CriaADODBAParameter("@Cap_PdRes", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property NumProc_PdRes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_PdRes", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CapEstorno_PdRes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapEstorno_PdRes", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CodESocial_PDRes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodESocial_PDRes", SqlDbType.VarChar, 30)
            End Get
        End Property

	End Class

	#End Region	

	#Region "Parameters - ComVisibleVersion"
    ''' <summary>
    ''' Instance-property mirror of ColumnNames. The ComClass attribute exposes these properties to
    ''' COM, while ColumnNames is marked ComVisible(False), so both must list the same columns.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class ProvDescRescisaoColumnNames

        ''' <summary>
        ''' Each property returns the matching ColumnNames constant, so renaming a column there
        ''' updates this class too.
        ''' </summary>
        Public ReadOnly Property NumCapRH_PdRes As String
            Get
                Return ColumnNames.NumCapRH_PdRes
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_PdRes As String
            Get
                Return ColumnNames.CodProvDesc_PdRes
            End Get
        End Property

        Public ReadOnly Property NumRes_PdRes As String
            Get
                Return ColumnNames.NumRes_PdRes
            End Get
        End Property

        Public ReadOnly Property CredDeb_PdRes As String
            Get
                Return ColumnNames.CredDeb_PdRes
            End Get
        End Property

        Public ReadOnly Property Valor_PdRes As String
            Get
                Return ColumnNames.Valor_PdRes
            End Get
        End Property

        Public ReadOnly Property Qtde_PdRes As String
            Get
                Return ColumnNames.Qtde_PdRes
            End Get
        End Property

        Public ReadOnly Property DataPgto_PdRes As String
            Get
                Return ColumnNames.DataPgto_PdRes
            End Get
        End Property

        Public ReadOnly Property Retencao_PdRes As String
            Get
                Return ColumnNames.Retencao_PdRes
            End Get
        End Property

        Public ReadOnly Property Cap_PdRes As String
            Get
                Return ColumnNames.Cap_PdRes
            End Get
        End Property

        Public ReadOnly Property NumProc_PdRes As String
            Get
                Return ColumnNames.NumProc_PdRes
            End Get
        End Property

        Public ReadOnly Property CapEstorno_PdRes As String
            Get
                Return ColumnNames.CapEstorno_PdRes
            End Get
        End Property

        Public ReadOnly Property CodESocial_PDRes As String
            Get
                Return ColumnNames.CodESocial_PDRes
            End Get
        End Property


	End Class
    #End Region	
	
	#Region "Column Names"
    ''' <summary>
    ''' Column name constants used throughout this file as field keys, null checks and join
    ''' condition keys. Each value equals its parameter name without "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const [NumCapRH_PdRes] As String = "NumCapRH_PdRes"
        Public Const [CodProvDesc_PdRes] As String = "CodProvDesc_PdRes"
        Public Const [NumRes_PdRes] As String = "NumRes_PdRes"
        Public Const [CredDeb_PdRes] As String = "CredDeb_PdRes"
        Public Const [Valor_PdRes] As String = "Valor_PdRes"
        Public Const [Qtde_PdRes] As String = "Qtde_PdRes"
        Public Const [DataPgto_PdRes] As String = "DataPgto_PdRes"
        Public Const [Retencao_PdRes] As String = "Retencao_PdRes"
        Public Const [Cap_PdRes] As String = "Cap_PdRes"
        Public Const [NumProc_PdRes] As String = "NumProc_PdRes"
        Public Const [CapEstorno_PdRes] As String = "CapEstorno_PdRes"
        Public Const [CodESocial_PDRes] As String = "CodESocial_PDRes"

    End Class
	#End Region	
	
	#Region "StringPropertyNames"
    
    
	#End Region		
	
	#Region "Protected - Build Insert Command"
    ''' <summary>
    ''' Builds a positional INSERT covering all twelve columns. The column list and the "?" markers
    ''' are generated from the same parameter loop, so names and markers stay in the order
    ''' CreateParameters appends them.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    
    	Dim cmd As UAUADODB.Command
		cmd = New UAUADODB.Command
		Dim lsCmd As StringBuilder = New StringBuilder
		Dim lsCmdVal As StringBuilder = New StringBuilder
        

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)
		
		' Each pass adds "[Name]," and "?,". Example: the first parameter "@NumCapRH_PdRes"
		' contributes "[NumCapRH_PdRes]," and "?,".
		For Each p As UAUADODB.Parameter In cmd.Parameters
			lsCmd.Append("[")
			lsCmd.Append(p.Name.Replace("@",""))
			lsCmd.Append("],")
			
			lsCmdVal.Append("?,")
		Next
        
        ' ToString(0, Length - 1) drops the final comma from both lists, giving "INSERT INTO
        ' [ProvDescRescisao] ([NumCapRH_PdRes],...,[CodESocial_PDRes]) VALUES (?,...,?)".
        ' CreateParameters always appends twelve parameters, so the builders are never empty when
        ' trimmed.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, lsCmd.ToString(0, lsCmd.Length - 1), lsCmdVal.ToString(0, lsCmdVal.Length - 1))
        
        Return cmd

	End Function
	
	''' <summary>
	''' Uses the same twelve parameters as the insert, and the base GetSQLUpdate turns that
	''' collection into the statement text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
        Dim cmd As UAUADODB.Command

        cmd = New UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters( cmd )

		' The parameters must already be on the command because the collection is what
		' GetSQLUpdate receives.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd

	End Function
	
	''' <summary>
	''' Builds a DELETE that carries only the three key parameters, in the order NumCapRH_PdRes,
	''' CodProvDesc_PdRes, NumRes_PdRes.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command
        Dim paramWhere As New Text.StringBuilder()

		cmd = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	
        ' Appending comes before CriaDeclaracaoParametros, which is given the command and so can
        ' only see parameters already present.
        cmd.Parameters.Append(Parameters.NumCapRH_PdRes)		
        cmd.Parameters.Append(Parameters.CodProvDesc_PdRes)		
        cmd.Parameters.Append(Parameters.NumRes_PdRes)		
		
		' CommandText begins with the text generated from the appended parameters, and the DELETE
		' is added after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		' The WHERE condition comes from the base GetWherePrimaryKey, as in LoadByPrimaryKey.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		
		Return cmd

	End Function
		
	''' <summary>
	''' Single source of the column order for both INSERT and UPDATE. Reordering or adding lines
	''' here changes the positional binding of every generated insert column and marker.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.NumCapRH_PdRes)
		cmd.Parameters.Append(Parameters.CodProvDesc_PdRes)
		cmd.Parameters.Append(Parameters.NumRes_PdRes)
		cmd.Parameters.Append(Parameters.CredDeb_PdRes)
		cmd.Parameters.Append(Parameters.Valor_PdRes)
		cmd.Parameters.Append(Parameters.Qtde_PdRes)
		cmd.Parameters.Append(Parameters.DataPgto_PdRes)
		cmd.Parameters.Append(Parameters.Retencao_PdRes)
		cmd.Parameters.Append(Parameters.Cap_PdRes)
		cmd.Parameters.Append(Parameters.NumProc_PdRes)
		cmd.Parameters.Append(Parameters.CapEstorno_PdRes)
		cmd.Parameters.Append(Parameters.CodESocial_PDRes)
	End Sub
	#End Region	
	
	#Region "Protected - Override Methods"
    ''' <summary>
    ''' Key columns reported to the base class, in the order CodProvDesc_PdRes, NumCapRH_PdRes,
    ''' NumRes_PdRes, the same order as LoadByPrimaryKey's arguments.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
    
        Return New String() {ColumnNames.CodProvDesc_PdRes, ColumnNames.NumCapRH_PdRes, ColumnNames.NumRes_PdRes}

	End Function
		
	#End Region	

	#Region "GoToIndex"
    ''' <summary>
    ''' Moves the cursor to zero-based row Index by rewinding and stepping forward, so each call
    ''' costs Index moves. An Index at or beyond RowCount leaves the cursor on the last row, and
    ''' zero or negative leaves it on the first row. Example: with RowCount 5, Item(2) rewinds and
    ''' moves twice to the third row, while Item(7) moves four times and ends on the last row.
    ''' </summary>
    Public Sub Item(Index As Integer)

        ' With an empty recordset, RowCount is 0, so any Index of 0 or more takes this branch.
        ' Rewind runs and the loop to -2 makes no moves.
        If (Index >= MyBase.RowCount) Then

            MyBase.Rewind()

            ' With RowCount 1 the upper bound is -1, so the cursor stays on the only row after
            ' Rewind.
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next

        Else

            If (Index <= 0) Then

                MyBase.Rewind()

            Else

                MyBase.Rewind()

                For i As Integer = 0 To Index - 1
                    MyBase.MoveNext()
                Next

            End If

        End If

    End Sub
#End Region

#Region "Join"

    ''' <summary>
    ''' Created on the first read of Joins and kept for the life of the entity.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' On first read, creates the proxy and registers it once with the Query through SetJoins.
    ''' Later reads return the same list, so joins added earlier remain visible to the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Registration happens only inside the Nothing check, so the query never receives
                ' a second, empty list that would replace joins already added.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#End Region

End Class
