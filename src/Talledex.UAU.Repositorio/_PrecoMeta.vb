' Gives typed access to the rows of the PrecoMeta table on top of SqlClientEntity. One property
' per column reads and writes the current row through the base class's Get/Set helpers, and an s_
' twin of each maps an empty string to NULL. Queries are built through nested builders: Where and
' Aggregate register WhereParameter and AggregateParameter objects with the entity's Query, while
' Joins, JoinsProxy and JoinClause add JoinCondition objects to a JoinParameter keyed by column
' name. Parameters supplies the ADODB parameter for each column, and CreateParameters appends them
' in a fixed order that the insert command's positional markers rely on. AddNew(info), Insert and
' Alter run ValidaDados first, and Delete also removes the row from the loaded data.
Imports System

Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Abstract entity for PrecoMeta. Its instance state is the Field slots in fields plus three
''' builders: the where clause, the aggregate clause and the joins proxy. Each builder is created on
''' the first read of Where, Aggregate or Joins and then reused for the life of the instance, so
''' conditions added through one read are still there on the next. QuerySource is fixed to PrecoMeta
''' by the constructor, and every SQL text and every where registration below takes the table name
''' from it.
''' </summary>
Public MustInherit Class _PrecoMeta
	Inherits SqlClientEntity

#Region "Where Clause"
	''' <summary>
	''' Holds one cached WhereParameter per column for the entity given to the constructor. The
	''' first read of a column property builds the parameter through TearOff, which also registers
	''' it with the entity's Query. Later reads return the cached object, so repeated reads of, for
	''' example, Where.Obra_PrecoMeta all refer to one condition instead of adding another.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties of WhereClause, every getter here builds a new
		''' WhereParameter from ColumnNames and Parameters and registers it at once under the
		''' entity's QuerySource. Reading TearOff.DataInicio_PrecoMeta twice therefore registers two
		''' separate conditions on that column in the Query. This is the only route in this class
		''' for putting more than one condition on the same column.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning WhereClause so that the getters can reach its private _entity, and
			''' through it the entity's Query and QuerySource. A tear-off is bound to one clause for
			''' its whole life.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Registration happens inside the getter, so simply reading this property adds a
			''' condition to the Query. Even a read made only to inspect the parameter leaves it
			''' registered until WhereClauseReset flushes the where parameters.
			''' </summary>
			Public ReadOnly Property Num_PrecoMeta() As WhereParameter
				Get
					' ColumnNames supplies the bare column name, and Parameters supplies the ADODB
					' parameter carrying the column's SQL type and size. All twenty getters in
					' this class use the same pairing and the same registration call, differing
					' only in the column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_PrecoMeta, Parameters.Num_PrecoMeta)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Unid_PrecoMeta() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Unid_PrecoMeta, Parameters.Unid_PrecoMeta)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodNacao_PrecoMeta() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodNacao_PrecoMeta, Parameters.CodNacao_PrecoMeta)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescUf_PrecoMeta() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DescUf_PrecoMeta, Parameters.DescUf_PrecoMeta)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_PrecoMeta() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_PrecoMeta, Parameters.DataInicio_PrecoMeta)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataTermino_PrecoMeta() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermino_PrecoMeta, Parameters.DataTermino_PrecoMeta)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_PrecoMeta() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_PrecoMeta, Parameters.Tipo_PrecoMeta)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoItemProc_PrecoMeta() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoItemProc_PrecoMeta, Parameters.TipoItemProc_PrecoMeta)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Insumo_PrecoMeta() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Insumo_PrecoMeta, Parameters.Insumo_PrecoMeta)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_PrecoMeta() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_PrecoMeta, Parameters.CodPes_PrecoMeta)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrecoMeta_PrecoMeta() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoMeta_PrecoMeta, Parameters.PrecoMeta_PrecoMeta)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_PrecoMeta() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_PrecoMeta, Parameters.UsrAlt_PrecoMeta)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_PrecoMeta() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_PrecoMeta, Parameters.DataAlt_PrecoMeta)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TornarAutomatico_PrecoMeta() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TornarAutomatico_PrecoMeta, Parameters.TornarAutomatico_PrecoMeta)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPM_PrecoMeta() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPM_PrecoMeta, Parameters.TipoPM_PrecoMeta)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_PrecoMeta() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_PrecoMeta, Parameters.Obra_PrecoMeta)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_PrecoMeta() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_PrecoMeta, Parameters.Empresa_PrecoMeta)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrecoMetaFOB_PrecoMeta() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoMetaFOB_PrecoMeta, Parameters.PrecoMetaFOB_PrecoMeta)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Origem_PrecoMeta() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_PrecoMeta, Parameters.Origem_PrecoMeta)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescrOrigem_PrecoMeta() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DescrOrigem_PrecoMeta, Parameters.DescrOrigem_PrecoMeta)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Set once by the constructor and never replaced; every getter reaches the entity
			''' through it.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region

		''' <summary>
		''' Lazy cache in front of TearOff. The backing field is tested first, so the tear-off
		''' getter, and with it the registration in the Query, runs only on the first read after
		''' construction or after WhereClauseReset. The other nineteen column properties of
		''' WhereClause follow the same pattern, each with its own backing field.
		''' </summary>
		Public ReadOnly Property Num_PrecoMeta() As WhereParameter 
			Get
				If _Num_PrecoMeta_W Is Nothing Then
					_Num_PrecoMeta_W = TearOff.Num_PrecoMeta
				End If
				Return _Num_PrecoMeta_W
			End Get
		End Property

		Public ReadOnly Property Unid_PrecoMeta() As WhereParameter 
			Get
				If _Unid_PrecoMeta_W Is Nothing Then
					_Unid_PrecoMeta_W = TearOff.Unid_PrecoMeta
				End If
				Return _Unid_PrecoMeta_W
			End Get
		End Property

		Public ReadOnly Property CodNacao_PrecoMeta() As WhereParameter 
			Get
				If _CodNacao_PrecoMeta_W Is Nothing Then
					_CodNacao_PrecoMeta_W = TearOff.CodNacao_PrecoMeta
				End If
				Return _CodNacao_PrecoMeta_W
			End Get
		End Property

		Public ReadOnly Property DescUf_PrecoMeta() As WhereParameter 
			Get
				If _DescUf_PrecoMeta_W Is Nothing Then
					_DescUf_PrecoMeta_W = TearOff.DescUf_PrecoMeta
				End If
				Return _DescUf_PrecoMeta_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_PrecoMeta() As WhereParameter 
			Get
				If _DataInicio_PrecoMeta_W Is Nothing Then
					_DataInicio_PrecoMeta_W = TearOff.DataInicio_PrecoMeta
				End If
				Return _DataInicio_PrecoMeta_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_PrecoMeta() As WhereParameter 
			Get
				If _DataTermino_PrecoMeta_W Is Nothing Then
					_DataTermino_PrecoMeta_W = TearOff.DataTermino_PrecoMeta
				End If
				Return _DataTermino_PrecoMeta_W
			End Get
		End Property

		Public ReadOnly Property Tipo_PrecoMeta() As WhereParameter 
			Get
				If _Tipo_PrecoMeta_W Is Nothing Then
					_Tipo_PrecoMeta_W = TearOff.Tipo_PrecoMeta
				End If
				Return _Tipo_PrecoMeta_W
			End Get
		End Property

		Public ReadOnly Property TipoItemProc_PrecoMeta() As WhereParameter 
			Get
				If _TipoItemProc_PrecoMeta_W Is Nothing Then
					_TipoItemProc_PrecoMeta_W = TearOff.TipoItemProc_PrecoMeta
				End If
				Return _TipoItemProc_PrecoMeta_W
			End Get
		End Property

		Public ReadOnly Property Insumo_PrecoMeta() As WhereParameter 
			Get
				If _Insumo_PrecoMeta_W Is Nothing Then
					_Insumo_PrecoMeta_W = TearOff.Insumo_PrecoMeta
				End If
				Return _Insumo_PrecoMeta_W
			End Get
		End Property

		Public ReadOnly Property CodPes_PrecoMeta() As WhereParameter 
			Get
				If _CodPes_PrecoMeta_W Is Nothing Then
					_CodPes_PrecoMeta_W = TearOff.CodPes_PrecoMeta
				End If
				Return _CodPes_PrecoMeta_W
			End Get
		End Property

		Public ReadOnly Property PrecoMeta_PrecoMeta() As WhereParameter 
			Get
				If _PrecoMeta_PrecoMeta_W Is Nothing Then
					_PrecoMeta_PrecoMeta_W = TearOff.PrecoMeta_PrecoMeta
				End If
				Return _PrecoMeta_PrecoMeta_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_PrecoMeta() As WhereParameter 
			Get
				If _UsrAlt_PrecoMeta_W Is Nothing Then
					_UsrAlt_PrecoMeta_W = TearOff.UsrAlt_PrecoMeta
				End If
				Return _UsrAlt_PrecoMeta_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_PrecoMeta() As WhereParameter 
			Get
				If _DataAlt_PrecoMeta_W Is Nothing Then
					_DataAlt_PrecoMeta_W = TearOff.DataAlt_PrecoMeta
				End If
				Return _DataAlt_PrecoMeta_W
			End Get
		End Property

		Public ReadOnly Property TornarAutomatico_PrecoMeta() As WhereParameter 
			Get
				If _TornarAutomatico_PrecoMeta_W Is Nothing Then
					_TornarAutomatico_PrecoMeta_W = TearOff.TornarAutomatico_PrecoMeta
				End If
				Return _TornarAutomatico_PrecoMeta_W
			End Get
		End Property

		Public ReadOnly Property TipoPM_PrecoMeta() As WhereParameter 
			Get
				If _TipoPM_PrecoMeta_W Is Nothing Then
					_TipoPM_PrecoMeta_W = TearOff.TipoPM_PrecoMeta
				End If
				Return _TipoPM_PrecoMeta_W
			End Get
		End Property

		Public ReadOnly Property Obra_PrecoMeta() As WhereParameter 
			Get
				If _Obra_PrecoMeta_W Is Nothing Then
					_Obra_PrecoMeta_W = TearOff.Obra_PrecoMeta
				End If
				Return _Obra_PrecoMeta_W
			End Get
		End Property

		Public ReadOnly Property Empresa_PrecoMeta() As WhereParameter 
			Get
				If _Empresa_PrecoMeta_W Is Nothing Then
					_Empresa_PrecoMeta_W = TearOff.Empresa_PrecoMeta
				End If
				Return _Empresa_PrecoMeta_W
			End Get
		End Property

		Public ReadOnly Property PrecoMetaFOB_PrecoMeta() As WhereParameter 
			Get
				If _PrecoMetaFOB_PrecoMeta_W Is Nothing Then
					_PrecoMetaFOB_PrecoMeta_W = TearOff.PrecoMetaFOB_PrecoMeta
				End If
				Return _PrecoMetaFOB_PrecoMeta_W
			End Get
		End Property

		Public ReadOnly Property Origem_PrecoMeta() As WhereParameter 
			Get
				If _Origem_PrecoMeta_W Is Nothing Then
					_Origem_PrecoMeta_W = TearOff.Origem_PrecoMeta
				End If
				Return _Origem_PrecoMeta_W
			End Get
		End Property

		Public ReadOnly Property DescrOrigem_PrecoMeta() As WhereParameter 
			Get
				If _DescrOrigem_PrecoMeta_W Is Nothing Then
					_DescrOrigem_PrecoMeta_W = TearOff.DescrOrigem_PrecoMeta
				End If
				Return _DescrOrigem_PrecoMeta_W
			End Get
		End Property

		''' <summary>
		''' One backing field per column, Nothing until the first read of its property. A
		''' non-Nothing value means that a condition for that column was registered through this
		''' clause since the last reset.
		''' </summary>
		Private _Num_PrecoMeta_W As WhereParameter = Nothing
		Private _Unid_PrecoMeta_W As WhereParameter = Nothing
		Private _CodNacao_PrecoMeta_W As WhereParameter = Nothing
		Private _DescUf_PrecoMeta_W As WhereParameter = Nothing
		Private _DataInicio_PrecoMeta_W As WhereParameter = Nothing
		Private _DataTermino_PrecoMeta_W As WhereParameter = Nothing
		Private _Tipo_PrecoMeta_W As WhereParameter = Nothing
		Private _TipoItemProc_PrecoMeta_W As WhereParameter = Nothing
		Private _Insumo_PrecoMeta_W As WhereParameter = Nothing
		Private _CodPes_PrecoMeta_W As WhereParameter = Nothing
		Private _PrecoMeta_PrecoMeta_W As WhereParameter = Nothing
		Private _UsrAlt_PrecoMeta_W As WhereParameter = Nothing
		Private _DataAlt_PrecoMeta_W As WhereParameter = Nothing
		Private _TornarAutomatico_PrecoMeta_W As WhereParameter = Nothing
		Private _TipoPM_PrecoMeta_W As WhereParameter = Nothing
		Private _Obra_PrecoMeta_W As WhereParameter = Nothing
		Private _Empresa_PrecoMeta_W As WhereParameter = Nothing
		Private _PrecoMetaFOB_PrecoMeta_W As WhereParameter = Nothing
		Private _Origem_PrecoMeta_W As WhereParameter = Nothing
		Private _DescrOrigem_PrecoMeta_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves are needed. Clearing only the caches would leave the old conditions
		''' registered in the Query. Flushing only the Query would leave the properties returning
		''' parameters that are no longer registered, and since a cached property does not call
		''' TearOff again, nothing would register them anew.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_PrecoMeta_W = Nothing
		_Unid_PrecoMeta_W = Nothing
		_CodNacao_PrecoMeta_W = Nothing
		_DescUf_PrecoMeta_W = Nothing
		_DataInicio_PrecoMeta_W = Nothing
		_DataTermino_PrecoMeta_W = Nothing
		_Tipo_PrecoMeta_W = Nothing
		_TipoItemProc_PrecoMeta_W = Nothing
		_Insumo_PrecoMeta_W = Nothing
		_CodPes_PrecoMeta_W = Nothing
		_PrecoMeta_PrecoMeta_W = Nothing
		_UsrAlt_PrecoMeta_W = Nothing
		_DataAlt_PrecoMeta_W = Nothing
		_TornarAutomatico_PrecoMeta_W = Nothing
		_TipoPM_PrecoMeta_W = Nothing
		_Obra_PrecoMeta_W = Nothing
		_Empresa_PrecoMeta_W = Nothing
		_PrecoMetaFOB_PrecoMeta_W = Nothing
		_Origem_PrecoMeta_W = Nothing
		_DescrOrigem_PrecoMeta_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Entity whose Query receives the conditions; the nested TearOffWhereParameter reads this
		''' private field directly through _clause.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Created on the first use of TearOff and then kept, so all cached column properties of
		''' this clause share one tear-off instance.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	

		''' <summary>
		''' Public, so callers can go around the per-column cache. Each column read made directly
		''' through this property registers one more condition rather than returning the cached one.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter 
			Get
				If _tearOff Is Nothing Then
				   _tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

			
	End Class
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Same structure as WhereClause, but a column read creates an AggregateParameter and registers
	''' it with AddAggregateParameter, which takes no QuerySource argument. The cached column
	''' properties give one aggregate per column between resets; TearOff gives a new one on every
	''' read.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause
	
	#Region "AggregateParameter TearOff's"
	''' <summary>
	''' Each getter creates and registers a new AggregateParameter on every read. Reading the same
	''' column twice through this class therefore adds two aggregates for that column to the Query.
	''' </summary>
	<ComVisible(False)>
	Public Class TearOffAggregateParameter

	    Public Sub New(ByVal clause As AggregateClause)
		    Me._clause = clause
	    End Sub
	
		''' <summary>
		''' The local variable is named where even though it holds an AggregateParameter. It is
		''' built from the same ColumnNames and Parameters pair that the where tear-off uses for
		''' this column.
		''' </summary>
		Public ReadOnly Property Num_PrecoMeta() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_PrecoMeta, Parameters.Num_PrecoMeta)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Unid_PrecoMeta() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Unid_PrecoMeta, Parameters.Unid_PrecoMeta)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodNacao_PrecoMeta() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodNacao_PrecoMeta, Parameters.CodNacao_PrecoMeta)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DescUf_PrecoMeta() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescUf_PrecoMeta, Parameters.DescUf_PrecoMeta)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataInicio_PrecoMeta() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_PrecoMeta, Parameters.DataInicio_PrecoMeta)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataTermino_PrecoMeta() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_PrecoMeta, Parameters.DataTermino_PrecoMeta)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_PrecoMeta() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_PrecoMeta, Parameters.Tipo_PrecoMeta)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoItemProc_PrecoMeta() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoItemProc_PrecoMeta, Parameters.TipoItemProc_PrecoMeta)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Insumo_PrecoMeta() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Insumo_PrecoMeta, Parameters.Insumo_PrecoMeta)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPes_PrecoMeta() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_PrecoMeta, Parameters.CodPes_PrecoMeta)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PrecoMeta_PrecoMeta() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoMeta_PrecoMeta, Parameters.PrecoMeta_PrecoMeta)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_PrecoMeta() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_PrecoMeta, Parameters.UsrAlt_PrecoMeta)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_PrecoMeta() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_PrecoMeta, Parameters.DataAlt_PrecoMeta)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TornarAutomatico_PrecoMeta() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TornarAutomatico_PrecoMeta, Parameters.TornarAutomatico_PrecoMeta)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoPM_PrecoMeta() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPM_PrecoMeta, Parameters.TipoPM_PrecoMeta)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_PrecoMeta() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_PrecoMeta, Parameters.Obra_PrecoMeta)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_PrecoMeta() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_PrecoMeta, Parameters.Empresa_PrecoMeta)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PrecoMetaFOB_PrecoMeta() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoMetaFOB_PrecoMeta, Parameters.PrecoMetaFOB_PrecoMeta)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Origem_PrecoMeta() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_PrecoMeta, Parameters.Origem_PrecoMeta)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DescrOrigem_PrecoMeta() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescrOrigem_PrecoMeta, Parameters.DescrOrigem_PrecoMeta)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

   ''' <summary>
   ''' Owning AggregateClause, set by the constructor; the getters reach the entity's Query through
   ''' it.
   ''' </summary>
   Private _clause as AggregateClause
	End Class
	#End Region	

			''' <summary>
			''' The first read after construction or after AggregateClauseReset goes through TearOff
			''' and so registers the aggregate. Later reads return that same object, and the same
			''' holds for every column property of AggregateClause.
			''' </summary>
			Public ReadOnly Property Num_PrecoMeta() As AggregateParameter 
				Get
					If _Num_PrecoMeta_W Is Nothing Then
						_Num_PrecoMeta_W = TearOff.Num_PrecoMeta
					End If
					Return _Num_PrecoMeta_W
				End Get
			End Property

			Public ReadOnly Property Unid_PrecoMeta() As AggregateParameter 
				Get
					If _Unid_PrecoMeta_W Is Nothing Then
						_Unid_PrecoMeta_W = TearOff.Unid_PrecoMeta
					End If
					Return _Unid_PrecoMeta_W
				End Get
			End Property

			Public ReadOnly Property CodNacao_PrecoMeta() As AggregateParameter 
				Get
					If _CodNacao_PrecoMeta_W Is Nothing Then
						_CodNacao_PrecoMeta_W = TearOff.CodNacao_PrecoMeta
					End If
					Return _CodNacao_PrecoMeta_W
				End Get
			End Property

			Public ReadOnly Property DescUf_PrecoMeta() As AggregateParameter 
				Get
					If _DescUf_PrecoMeta_W Is Nothing Then
						_DescUf_PrecoMeta_W = TearOff.DescUf_PrecoMeta
					End If
					Return _DescUf_PrecoMeta_W
				End Get
			End Property

			Public ReadOnly Property DataInicio_PrecoMeta() As AggregateParameter 
				Get
					If _DataInicio_PrecoMeta_W Is Nothing Then
						_DataInicio_PrecoMeta_W = TearOff.DataInicio_PrecoMeta
					End If
					Return _DataInicio_PrecoMeta_W
				End Get
			End Property

			Public ReadOnly Property DataTermino_PrecoMeta() As AggregateParameter 
				Get
					If _DataTermino_PrecoMeta_W Is Nothing Then
						_DataTermino_PrecoMeta_W = TearOff.DataTermino_PrecoMeta
					End If
					Return _DataTermino_PrecoMeta_W
				End Get
			End Property

			Public ReadOnly Property Tipo_PrecoMeta() As AggregateParameter 
				Get
					If _Tipo_PrecoMeta_W Is Nothing Then
						_Tipo_PrecoMeta_W = TearOff.Tipo_PrecoMeta
					End If
					Return _Tipo_PrecoMeta_W
				End Get
			End Property

			Public ReadOnly Property TipoItemProc_PrecoMeta() As AggregateParameter 
				Get
					If _TipoItemProc_PrecoMeta_W Is Nothing Then
						_TipoItemProc_PrecoMeta_W = TearOff.TipoItemProc_PrecoMeta
					End If
					Return _TipoItemProc_PrecoMeta_W
				End Get
			End Property

			Public ReadOnly Property Insumo_PrecoMeta() As AggregateParameter 
				Get
					If _Insumo_PrecoMeta_W Is Nothing Then
						_Insumo_PrecoMeta_W = TearOff.Insumo_PrecoMeta
					End If
					Return _Insumo_PrecoMeta_W
				End Get
			End Property

			Public ReadOnly Property CodPes_PrecoMeta() As AggregateParameter 
				Get
					If _CodPes_PrecoMeta_W Is Nothing Then
						_CodPes_PrecoMeta_W = TearOff.CodPes_PrecoMeta
					End If
					Return _CodPes_PrecoMeta_W
				End Get
			End Property

			Public ReadOnly Property PrecoMeta_PrecoMeta() As AggregateParameter 
				Get
					If _PrecoMeta_PrecoMeta_W Is Nothing Then
						_PrecoMeta_PrecoMeta_W = TearOff.PrecoMeta_PrecoMeta
					End If
					Return _PrecoMeta_PrecoMeta_W
				End Get
			End Property

			Public ReadOnly Property UsrAlt_PrecoMeta() As AggregateParameter 
				Get
					If _UsrAlt_PrecoMeta_W Is Nothing Then
						_UsrAlt_PrecoMeta_W = TearOff.UsrAlt_PrecoMeta
					End If
					Return _UsrAlt_PrecoMeta_W
				End Get
			End Property

			Public ReadOnly Property DataAlt_PrecoMeta() As AggregateParameter 
				Get
					If _DataAlt_PrecoMeta_W Is Nothing Then
						_DataAlt_PrecoMeta_W = TearOff.DataAlt_PrecoMeta
					End If
					Return _DataAlt_PrecoMeta_W
				End Get
			End Property

			Public ReadOnly Property TornarAutomatico_PrecoMeta() As AggregateParameter 
				Get
					If _TornarAutomatico_PrecoMeta_W Is Nothing Then
						_TornarAutomatico_PrecoMeta_W = TearOff.TornarAutomatico_PrecoMeta
					End If
					Return _TornarAutomatico_PrecoMeta_W
				End Get
			End Property

			Public ReadOnly Property TipoPM_PrecoMeta() As AggregateParameter 
				Get
					If _TipoPM_PrecoMeta_W Is Nothing Then
						_TipoPM_PrecoMeta_W = TearOff.TipoPM_PrecoMeta
					End If
					Return _TipoPM_PrecoMeta_W
				End Get
			End Property

			Public ReadOnly Property Obra_PrecoMeta() As AggregateParameter 
				Get
					If _Obra_PrecoMeta_W Is Nothing Then
						_Obra_PrecoMeta_W = TearOff.Obra_PrecoMeta
					End If
					Return _Obra_PrecoMeta_W
				End Get
			End Property

			Public ReadOnly Property Empresa_PrecoMeta() As AggregateParameter 
				Get
					If _Empresa_PrecoMeta_W Is Nothing Then
						_Empresa_PrecoMeta_W = TearOff.Empresa_PrecoMeta
					End If
					Return _Empresa_PrecoMeta_W
				End Get
			End Property

			Public ReadOnly Property PrecoMetaFOB_PrecoMeta() As AggregateParameter 
				Get
					If _PrecoMetaFOB_PrecoMeta_W Is Nothing Then
						_PrecoMetaFOB_PrecoMeta_W = TearOff.PrecoMetaFOB_PrecoMeta
					End If
					Return _PrecoMetaFOB_PrecoMeta_W
				End Get
			End Property

			Public ReadOnly Property Origem_PrecoMeta() As AggregateParameter 
				Get
					If _Origem_PrecoMeta_W Is Nothing Then
						_Origem_PrecoMeta_W = TearOff.Origem_PrecoMeta
					End If
					Return _Origem_PrecoMeta_W
				End Get
			End Property

			Public ReadOnly Property DescrOrigem_PrecoMeta() As AggregateParameter 
				Get
					If _DescrOrigem_PrecoMeta_W Is Nothing Then
						_DescrOrigem_PrecoMeta_W = TearOff.DescrOrigem_PrecoMeta
					End If
					Return _DescrOrigem_PrecoMeta_W
				End Get
			End Property

		''' <summary>
		''' These caches have the same names as those of WhereClause, but they are separate fields
		''' of AggregateClause and hold AggregateParameter objects.
		''' </summary>
		Private _Num_PrecoMeta_W As AggregateParameter = Nothing
		Private _Unid_PrecoMeta_W As AggregateParameter = Nothing
		Private _CodNacao_PrecoMeta_W As AggregateParameter = Nothing
		Private _DescUf_PrecoMeta_W As AggregateParameter = Nothing
		Private _DataInicio_PrecoMeta_W As AggregateParameter = Nothing
		Private _DataTermino_PrecoMeta_W As AggregateParameter = Nothing
		Private _Tipo_PrecoMeta_W As AggregateParameter = Nothing
		Private _TipoItemProc_PrecoMeta_W As AggregateParameter = Nothing
		Private _Insumo_PrecoMeta_W As AggregateParameter = Nothing
		Private _CodPes_PrecoMeta_W As AggregateParameter = Nothing
		Private _PrecoMeta_PrecoMeta_W As AggregateParameter = Nothing
		Private _UsrAlt_PrecoMeta_W As AggregateParameter = Nothing
		Private _DataAlt_PrecoMeta_W As AggregateParameter = Nothing
		Private _TornarAutomatico_PrecoMeta_W As AggregateParameter = Nothing
		Private _TipoPM_PrecoMeta_W As AggregateParameter = Nothing
		Private _Obra_PrecoMeta_W As AggregateParameter = Nothing
		Private _Empresa_PrecoMeta_W As AggregateParameter = Nothing
		Private _PrecoMetaFOB_PrecoMeta_W As AggregateParameter = Nothing
		Private _Origem_PrecoMeta_W As AggregateParameter = Nothing
		Private _DescrOrigem_PrecoMeta_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the twenty caches and then flushes the aggregate parameters from the Query. After
		''' this, the next read of any column property registers a new AggregateParameter instead of
		''' returning one that the Query no longer holds.
		''' </summary>
		Public Sub AggregateClauseReset()

	_Num_PrecoMeta_W = Nothing
	_Unid_PrecoMeta_W = Nothing
	_CodNacao_PrecoMeta_W = Nothing
	_DescUf_PrecoMeta_W = Nothing
	_DataInicio_PrecoMeta_W = Nothing
	_DataTermino_PrecoMeta_W = Nothing
	_Tipo_PrecoMeta_W = Nothing
	_TipoItemProc_PrecoMeta_W = Nothing
	_Insumo_PrecoMeta_W = Nothing
	_CodPes_PrecoMeta_W = Nothing
	_PrecoMeta_PrecoMeta_W = Nothing
	_UsrAlt_PrecoMeta_W = Nothing
	_DataAlt_PrecoMeta_W = Nothing
	_TornarAutomatico_PrecoMeta_W = Nothing
	_TipoPM_PrecoMeta_W = Nothing
	_Obra_PrecoMeta_W = Nothing
	_Empresa_PrecoMeta_W = Nothing
	_PrecoMetaFOB_PrecoMeta_W = Nothing
	_Origem_PrecoMeta_W = Nothing
	_DescrOrigem_PrecoMeta_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Entity whose Query collects the aggregates; the nested tear-off reads it directly.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub


		''' <summary>
		''' Lazily created and reused, so all cached aggregate properties go through a single
		''' tear-off.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter 
			Get
				If _tearOff Is Nothing Then
				   _tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		
	End Class
#End Region	

#Region "Join Clause"
''' <summary>
''' Wraps one JoinParameter, which carries a JoinedAlias, its own JoinConditions dictionary and the
''' result columns taken from the joined table. The conditions are stored on the JoinParameter and
''' not on this wrapper, so they remain after the wrapper is discarded. JoinsProxy builds a new
''' wrapper on every lookup, so the _J caches here only save a dictionary lookup within one
''' wrapper's use.
''' </summary>
<ComVisible(false)> Public Class JoinClause

#Region "TearOff's"
	''' <summary>
	''' Get-or-create per column. A getter first looks the bare column name up in JoinConditions and
	''' returns what it finds. Otherwise it builds a new JoinCondition with the Equal operand and
	''' adds it with AddJoinCondition. Unlike the where and aggregate tear-offs, repeated reads of
	''' one column therefore do not create a second condition when the first one is found under that
	''' name.
	''' </summary>
	<ComVisible(False)>
	Public Class TearOffJoinParameter

	''' <summary>
	''' Bound to the JoinParameter itself rather than to a JoinClause. Two wrappers over the same
	''' JoinParameter therefore see the same conditions.
	''' </summary>
	Public Sub New(ByVal clause As JoinParameter)
		Me._clause = clause
	End Sub
	
		Public ReadOnly Property Num_PrecoMeta() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.Num_PrecoMeta) Then
               		where = _clause.JoinConditions.Item(ColumnNames.Num_PrecoMeta)
				Else
					' Equal is fixed as the operand here; a different operand needs the
					' AddJoinCondition function of JoinClause. The last argument is the literal
					' PrecoMeta, which is the same text the entity uses as its QuerySource.
					where = new JoinCondition(ColumnNames.Num_PrecoMeta, Parameters.Num_PrecoMeta, "", WhereParameter.Operand.Equal, False, Nothing, "PrecoMeta")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Unid_PrecoMeta() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.Unid_PrecoMeta) Then
               		where = _clause.JoinConditions.Item(ColumnNames.Unid_PrecoMeta)
				Else
					where = new JoinCondition(ColumnNames.Unid_PrecoMeta, Parameters.Unid_PrecoMeta, "", WhereParameter.Operand.Equal, False, Nothing, "PrecoMeta")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodNacao_PrecoMeta() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.CodNacao_PrecoMeta) Then
               		where = _clause.JoinConditions.Item(ColumnNames.CodNacao_PrecoMeta)
				Else
					where = new JoinCondition(ColumnNames.CodNacao_PrecoMeta, Parameters.CodNacao_PrecoMeta, "", WhereParameter.Operand.Equal, False, Nothing, "PrecoMeta")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DescUf_PrecoMeta() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.DescUf_PrecoMeta) Then
               		where = _clause.JoinConditions.Item(ColumnNames.DescUf_PrecoMeta)
				Else
					where = new JoinCondition(ColumnNames.DescUf_PrecoMeta, Parameters.DescUf_PrecoMeta, "", WhereParameter.Operand.Equal, False, Nothing, "PrecoMeta")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataInicio_PrecoMeta() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_PrecoMeta) Then
               		where = _clause.JoinConditions.Item(ColumnNames.DataInicio_PrecoMeta)
				Else
					where = new JoinCondition(ColumnNames.DataInicio_PrecoMeta, Parameters.DataInicio_PrecoMeta, "", WhereParameter.Operand.Equal, False, Nothing, "PrecoMeta")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataTermino_PrecoMeta() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_PrecoMeta) Then
               		where = _clause.JoinConditions.Item(ColumnNames.DataTermino_PrecoMeta)
				Else
					where = new JoinCondition(ColumnNames.DataTermino_PrecoMeta, Parameters.DataTermino_PrecoMeta, "", WhereParameter.Operand.Equal, False, Nothing, "PrecoMeta")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_PrecoMeta() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_PrecoMeta) Then
               		where = _clause.JoinConditions.Item(ColumnNames.Tipo_PrecoMeta)
				Else
					where = new JoinCondition(ColumnNames.Tipo_PrecoMeta, Parameters.Tipo_PrecoMeta, "", WhereParameter.Operand.Equal, False, Nothing, "PrecoMeta")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoItemProc_PrecoMeta() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.TipoItemProc_PrecoMeta) Then
               		where = _clause.JoinConditions.Item(ColumnNames.TipoItemProc_PrecoMeta)
				Else
					where = new JoinCondition(ColumnNames.TipoItemProc_PrecoMeta, Parameters.TipoItemProc_PrecoMeta, "", WhereParameter.Operand.Equal, False, Nothing, "PrecoMeta")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Insumo_PrecoMeta() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.Insumo_PrecoMeta) Then
               		where = _clause.JoinConditions.Item(ColumnNames.Insumo_PrecoMeta)
				Else
					where = new JoinCondition(ColumnNames.Insumo_PrecoMeta, Parameters.Insumo_PrecoMeta, "", WhereParameter.Operand.Equal, False, Nothing, "PrecoMeta")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPes_PrecoMeta() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.CodPes_PrecoMeta) Then
               		where = _clause.JoinConditions.Item(ColumnNames.CodPes_PrecoMeta)
				Else
					where = new JoinCondition(ColumnNames.CodPes_PrecoMeta, Parameters.CodPes_PrecoMeta, "", WhereParameter.Operand.Equal, False, Nothing, "PrecoMeta")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property PrecoMeta_PrecoMeta() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.PrecoMeta_PrecoMeta) Then
               		where = _clause.JoinConditions.Item(ColumnNames.PrecoMeta_PrecoMeta)
				Else
					where = new JoinCondition(ColumnNames.PrecoMeta_PrecoMeta, Parameters.PrecoMeta_PrecoMeta, "", WhereParameter.Operand.Equal, False, Nothing, "PrecoMeta")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_PrecoMeta() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_PrecoMeta) Then
               		where = _clause.JoinConditions.Item(ColumnNames.UsrAlt_PrecoMeta)
				Else
					where = new JoinCondition(ColumnNames.UsrAlt_PrecoMeta, Parameters.UsrAlt_PrecoMeta, "", WhereParameter.Operand.Equal, False, Nothing, "PrecoMeta")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_PrecoMeta() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_PrecoMeta) Then
               		where = _clause.JoinConditions.Item(ColumnNames.DataAlt_PrecoMeta)
				Else
					where = new JoinCondition(ColumnNames.DataAlt_PrecoMeta, Parameters.DataAlt_PrecoMeta, "", WhereParameter.Operand.Equal, False, Nothing, "PrecoMeta")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property TornarAutomatico_PrecoMeta() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.TornarAutomatico_PrecoMeta) Then
               		where = _clause.JoinConditions.Item(ColumnNames.TornarAutomatico_PrecoMeta)
				Else
					where = new JoinCondition(ColumnNames.TornarAutomatico_PrecoMeta, Parameters.TornarAutomatico_PrecoMeta, "", WhereParameter.Operand.Equal, False, Nothing, "PrecoMeta")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoPM_PrecoMeta() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.TipoPM_PrecoMeta) Then
               		where = _clause.JoinConditions.Item(ColumnNames.TipoPM_PrecoMeta)
				Else
					where = new JoinCondition(ColumnNames.TipoPM_PrecoMeta, Parameters.TipoPM_PrecoMeta, "", WhereParameter.Operand.Equal, False, Nothing, "PrecoMeta")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_PrecoMeta() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_PrecoMeta) Then
               		where = _clause.JoinConditions.Item(ColumnNames.Obra_PrecoMeta)
				Else
					where = new JoinCondition(ColumnNames.Obra_PrecoMeta, Parameters.Obra_PrecoMeta, "", WhereParameter.Operand.Equal, False, Nothing, "PrecoMeta")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_PrecoMeta() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_PrecoMeta) Then
               		where = _clause.JoinConditions.Item(ColumnNames.Empresa_PrecoMeta)
				Else
					where = new JoinCondition(ColumnNames.Empresa_PrecoMeta, Parameters.Empresa_PrecoMeta, "", WhereParameter.Operand.Equal, False, Nothing, "PrecoMeta")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property PrecoMetaFOB_PrecoMeta() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.PrecoMetaFOB_PrecoMeta) Then
               		where = _clause.JoinConditions.Item(ColumnNames.PrecoMetaFOB_PrecoMeta)
				Else
					where = new JoinCondition(ColumnNames.PrecoMetaFOB_PrecoMeta, Parameters.PrecoMetaFOB_PrecoMeta, "", WhereParameter.Operand.Equal, False, Nothing, "PrecoMeta")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Origem_PrecoMeta() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.Origem_PrecoMeta) Then
               		where = _clause.JoinConditions.Item(ColumnNames.Origem_PrecoMeta)
				Else
					where = new JoinCondition(ColumnNames.Origem_PrecoMeta, Parameters.Origem_PrecoMeta, "", WhereParameter.Operand.Equal, False, Nothing, "PrecoMeta")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DescrOrigem_PrecoMeta() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If _clause.JoinConditions.ContainsKey(ColumnNames.DescrOrigem_PrecoMeta) Then
               		where = _clause.JoinConditions.Item(ColumnNames.DescrOrigem_PrecoMeta)
				Else
					where = new JoinCondition(ColumnNames.DescrOrigem_PrecoMeta, Parameters.DescrOrigem_PrecoMeta, "", WhereParameter.Operand.Equal, False, Nothing, "PrecoMeta")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


   ''' <summary>
   ''' The JoinParameter shared with the JoinClause that created this tear-off.
   ''' </summary>
   Private _clause as JoinParameter
	End Class
#End Region	

	''' <summary>
	''' Cache in front of the tear-off. Because the tear-off looks up the key before creating
	''' anything, clearing only this cache still returns the existing condition. A new one appears
	''' only after JoinConditions itself has been emptied, as ClearJoinConditions does.
	''' </summary>
	Public ReadOnly Property Num_PrecoMeta() As JoinCondition 
		Get
			If _Num_PrecoMeta_J Is Nothing Then
				_Num_PrecoMeta_J = TearOff.Num_PrecoMeta
			End If
			Return _Num_PrecoMeta_J
		End Get
	End Property

		Public ReadOnly Property Unid_PrecoMeta() As JoinCondition 
		Get
			If _Unid_PrecoMeta_J Is Nothing Then
				_Unid_PrecoMeta_J = TearOff.Unid_PrecoMeta
			End If
			Return _Unid_PrecoMeta_J
		End Get
	End Property

		Public ReadOnly Property CodNacao_PrecoMeta() As JoinCondition 
		Get
			If _CodNacao_PrecoMeta_J Is Nothing Then
				_CodNacao_PrecoMeta_J = TearOff.CodNacao_PrecoMeta
			End If
			Return _CodNacao_PrecoMeta_J
		End Get
	End Property

		Public ReadOnly Property DescUf_PrecoMeta() As JoinCondition 
		Get
			If _DescUf_PrecoMeta_J Is Nothing Then
				_DescUf_PrecoMeta_J = TearOff.DescUf_PrecoMeta
			End If
			Return _DescUf_PrecoMeta_J
		End Get
	End Property

		Public ReadOnly Property DataInicio_PrecoMeta() As JoinCondition 
		Get
			If _DataInicio_PrecoMeta_J Is Nothing Then
				_DataInicio_PrecoMeta_J = TearOff.DataInicio_PrecoMeta
			End If
			Return _DataInicio_PrecoMeta_J
		End Get
	End Property

		Public ReadOnly Property DataTermino_PrecoMeta() As JoinCondition 
		Get
			If _DataTermino_PrecoMeta_J Is Nothing Then
				_DataTermino_PrecoMeta_J = TearOff.DataTermino_PrecoMeta
			End If
			Return _DataTermino_PrecoMeta_J
		End Get
	End Property

		Public ReadOnly Property Tipo_PrecoMeta() As JoinCondition 
		Get
			If _Tipo_PrecoMeta_J Is Nothing Then
				_Tipo_PrecoMeta_J = TearOff.Tipo_PrecoMeta
			End If
			Return _Tipo_PrecoMeta_J
		End Get
	End Property

		Public ReadOnly Property TipoItemProc_PrecoMeta() As JoinCondition 
		Get
			If _TipoItemProc_PrecoMeta_J Is Nothing Then
				_TipoItemProc_PrecoMeta_J = TearOff.TipoItemProc_PrecoMeta
			End If
			Return _TipoItemProc_PrecoMeta_J
		End Get
	End Property

		Public ReadOnly Property Insumo_PrecoMeta() As JoinCondition 
		Get
			If _Insumo_PrecoMeta_J Is Nothing Then
				_Insumo_PrecoMeta_J = TearOff.Insumo_PrecoMeta
			End If
			Return _Insumo_PrecoMeta_J
		End Get
	End Property

		Public ReadOnly Property CodPes_PrecoMeta() As JoinCondition 
		Get
			If _CodPes_PrecoMeta_J Is Nothing Then
				_CodPes_PrecoMeta_J = TearOff.CodPes_PrecoMeta
			End If
			Return _CodPes_PrecoMeta_J
		End Get
	End Property

		Public ReadOnly Property PrecoMeta_PrecoMeta() As JoinCondition 
		Get
			If _PrecoMeta_PrecoMeta_J Is Nothing Then
				_PrecoMeta_PrecoMeta_J = TearOff.PrecoMeta_PrecoMeta
			End If
			Return _PrecoMeta_PrecoMeta_J
		End Get
	End Property

		Public ReadOnly Property UsrAlt_PrecoMeta() As JoinCondition 
		Get
			If _UsrAlt_PrecoMeta_J Is Nothing Then
				_UsrAlt_PrecoMeta_J = TearOff.UsrAlt_PrecoMeta
			End If
			Return _UsrAlt_PrecoMeta_J
		End Get
	End Property

		Public ReadOnly Property DataAlt_PrecoMeta() As JoinCondition 
		Get
			If _DataAlt_PrecoMeta_J Is Nothing Then
				_DataAlt_PrecoMeta_J = TearOff.DataAlt_PrecoMeta
			End If
			Return _DataAlt_PrecoMeta_J
		End Get
	End Property

		Public ReadOnly Property TornarAutomatico_PrecoMeta() As JoinCondition 
		Get
			If _TornarAutomatico_PrecoMeta_J Is Nothing Then
				_TornarAutomatico_PrecoMeta_J = TearOff.TornarAutomatico_PrecoMeta
			End If
			Return _TornarAutomatico_PrecoMeta_J
		End Get
	End Property

		Public ReadOnly Property TipoPM_PrecoMeta() As JoinCondition 
		Get
			If _TipoPM_PrecoMeta_J Is Nothing Then
				_TipoPM_PrecoMeta_J = TearOff.TipoPM_PrecoMeta
			End If
			Return _TipoPM_PrecoMeta_J
		End Get
	End Property

		Public ReadOnly Property Obra_PrecoMeta() As JoinCondition 
		Get
			If _Obra_PrecoMeta_J Is Nothing Then
				_Obra_PrecoMeta_J = TearOff.Obra_PrecoMeta
			End If
			Return _Obra_PrecoMeta_J
		End Get
	End Property

		Public ReadOnly Property Empresa_PrecoMeta() As JoinCondition 
		Get
			If _Empresa_PrecoMeta_J Is Nothing Then
				_Empresa_PrecoMeta_J = TearOff.Empresa_PrecoMeta
			End If
			Return _Empresa_PrecoMeta_J
		End Get
	End Property

		Public ReadOnly Property PrecoMetaFOB_PrecoMeta() As JoinCondition 
		Get
			If _PrecoMetaFOB_PrecoMeta_J Is Nothing Then
				_PrecoMetaFOB_PrecoMeta_J = TearOff.PrecoMetaFOB_PrecoMeta
			End If
			Return _PrecoMetaFOB_PrecoMeta_J
		End Get
	End Property

		Public ReadOnly Property Origem_PrecoMeta() As JoinCondition 
		Get
			If _Origem_PrecoMeta_J Is Nothing Then
				_Origem_PrecoMeta_J = TearOff.Origem_PrecoMeta
			End If
			Return _Origem_PrecoMeta_J
		End Get
	End Property

		Public ReadOnly Property DescrOrigem_PrecoMeta() As JoinCondition 
		Get
			If _DescrOrigem_PrecoMeta_J Is Nothing Then
				_DescrOrigem_PrecoMeta_J = TearOff.DescrOrigem_PrecoMeta
			End If
			Return _DescrOrigem_PrecoMeta_J
		End Get
	End Property

	''' <summary>
	''' Per-wrapper caches of the conditions. They are lost when JoinsProxy hands out a new
	''' JoinClause, but the conditions themselves stay in the JoinParameter.
	''' </summary>
	Private _Num_PrecoMeta_J As JoinCondition = Nothing
	Private _Unid_PrecoMeta_J As JoinCondition = Nothing
	Private _CodNacao_PrecoMeta_J As JoinCondition = Nothing
	Private _DescUf_PrecoMeta_J As JoinCondition = Nothing
	Private _DataInicio_PrecoMeta_J As JoinCondition = Nothing
	Private _DataTermino_PrecoMeta_J As JoinCondition = Nothing
	Private _Tipo_PrecoMeta_J As JoinCondition = Nothing
	Private _TipoItemProc_PrecoMeta_J As JoinCondition = Nothing
	Private _Insumo_PrecoMeta_J As JoinCondition = Nothing
	Private _CodPes_PrecoMeta_J As JoinCondition = Nothing
	Private _PrecoMeta_PrecoMeta_J As JoinCondition = Nothing
	Private _UsrAlt_PrecoMeta_J As JoinCondition = Nothing
	Private _DataAlt_PrecoMeta_J As JoinCondition = Nothing
	Private _TornarAutomatico_PrecoMeta_J As JoinCondition = Nothing
	Private _TipoPM_PrecoMeta_J As JoinCondition = Nothing
	Private _Obra_PrecoMeta_J As JoinCondition = Nothing
	Private _Empresa_PrecoMeta_J As JoinCondition = Nothing
	Private _PrecoMetaFOB_PrecoMeta_J As JoinCondition = Nothing
	Private _Origem_PrecoMeta_J As JoinCondition = Nothing
	Private _DescrOrigem_PrecoMeta_J As JoinCondition = Nothing


	''' <summary>
	''' The wrapped join; every condition and result column added through this clause ends up stored
	''' on it.
	''' </summary>
	Private _joinparameter as JoinParameter
	Public Sub New( ByVal JParameter as JoinParameter )
		Me._joinparameter = JParameter
	End Sub

   Private _tearOff As TearOffJoinParameter
	''' <summary>
	''' The tear-off is built over _joinparameter and not over this wrapper, which is why conditions
	''' found through it are shared by every wrapper of the same join.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffJoinParameter 
		Get
			If _tearOff is Nothing Then
			   _tearOff = new TearOffJoinParameter(Me._joinparameter)
			End If
			Return _tearOff
		End Get
	End Property

	''' <summary>
	''' Passes the name through unchanged. No check against ColumnNames and no bracketing is done
	''' here, so the caller supplies the name in whatever form the join parameter expects.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName as String)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub
	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

  ''' <summary>
  ''' Empties JoinConditions and sets the *_J caches of this instance back to Nothing. After a
  ''' clear, a typed property read on the same instance goes through TearOff, which creates a
  ''' fresh one.
  ''' </summary>
  Protected Sub ClearJoinConditions()
           Me._joinparameter.JoinConditions.Clear()
           Me._Num_PrecoMeta_J = Nothing
           Me._Unid_PrecoMeta_J = Nothing
           Me._CodNacao_PrecoMeta_J = Nothing
           Me._DescUf_PrecoMeta_J = Nothing
           Me._DataInicio_PrecoMeta_J = Nothing
           Me._DataTermino_PrecoMeta_J = Nothing
           Me._Tipo_PrecoMeta_J = Nothing
           Me._TipoItemProc_PrecoMeta_J = Nothing
           Me._Insumo_PrecoMeta_J = Nothing
           Me._CodPes_PrecoMeta_J = Nothing
           Me._PrecoMeta_PrecoMeta_J = Nothing
           Me._UsrAlt_PrecoMeta_J = Nothing
           Me._DataAlt_PrecoMeta_J = Nothing
           Me._TornarAutomatico_PrecoMeta_J = Nothing
           Me._TipoPM_PrecoMeta_J = Nothing
           Me._Obra_PrecoMeta_J = Nothing
           Me._Empresa_PrecoMeta_J = Nothing
           Me._PrecoMetaFOB_PrecoMeta_J = Nothing
           Me._Origem_PrecoMeta_J = Nothing
           Me._DescrOrigem_PrecoMeta_J = Nothing
       End Sub

	Public Function AddJoinCondition (ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As Parameter,  Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal ) as JoinCondition
		Dim columnName as String 
		If FromJoinClause Is Nothing Then
			columnName = ColumnParameter.Name.Replace("@","")
		Else
			columnName = String.Concat("[" , FromJoinClause._joinparameter.JoinedAlias , "].[" , ColumnParameter.Name.Replace("@","") , "]")
		End If
		
    ' Duplicate key: when a condition already exists under the same name, it is returned as it is
    ' and the Operand passed to this call is ignored, so the first operand stays in force.
    If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
			Return Me._joinparameter.JoinConditions(columnName)
		End If				
		
		' The third constructor argument is Nothing here, while the tear-off passes an empty
		' string. Conditions made by the two routes therefore differ in that argument.
		Dim JWhere As New JoinCondition(columnName, ColumnParameter, Nothing, Operand)
		Me._joinparameter.AddJoinCondition(JWhere)
		Return JWhere

   End Function
   End Class
#End Region	

#Region "Joins Proxy"
''' <summary>
''' List of joins that the entity hands to its Query through Joins. The shadowing indexer returns a
''' JoinClause wrapper instead of the raw JoinParameter held by the base list.
''' </summary>
<ComVisible(False)> Public Class JoinsProxy
	Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

	''' <summary>
	''' Each call wraps the stored JoinParameter in a new JoinClause, so two reads with the same
	''' alias give different wrapper objects over one shared set of conditions. An unknown alias
	''' returns Nothing rather than throwing, so callers must test the result before using it.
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
#End Region

#Region "Parameters"
	''' <summary>
	''' Parameter factory for the twenty columns. Every getter calls CriaADODBAParameter on each
	''' read, passing the column name prefixed with @, its SQL type and a size. The size is 0 for
	''' the fixed-size types and the character length for the VarChar columns: 5, 8, 10 or 500.
	''' </summary>
	<ComVisible(false)> Public class Parameters
	
		Public Shared ReadOnly Property Num_PrecoMeta As UAUADODB.Parameter
			Get
				' The name carries the @ prefix. GetInsertCommand and AddJoinCondition strip it
				' with Replace to get back the bare column name, so the text after the @ must stay
				' equal to the matching ColumnNames constant.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_PrecoMeta",  System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	

		Public Shared ReadOnly Property Unid_PrecoMeta As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Unid_PrecoMeta",  System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
	

		Public Shared ReadOnly Property CodNacao_PrecoMeta As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodNacao_PrecoMeta",  System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
	

		Public Shared ReadOnly Property DescUf_PrecoMeta As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DescUf_PrecoMeta",  System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
	

		Public Shared ReadOnly Property DataInicio_PrecoMeta As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_PrecoMeta",  System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
	

		Public Shared ReadOnly Property DataTermino_PrecoMeta As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_PrecoMeta",  System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
	

		Public Shared ReadOnly Property Tipo_PrecoMeta As UAUADODB.Parameter
			Get
				' The four flag columns (Tipo, TipoItemProc, TornarAutomatico and TipoPM) use Bit,
				' which matches the Boolean typed properties of the entity.
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_PrecoMeta",  System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
	

		Public Shared ReadOnly Property TipoItemProc_PrecoMeta As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoItemProc_PrecoMeta",  System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
	

		Public Shared ReadOnly Property Insumo_PrecoMeta As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Insumo_PrecoMeta",  System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
	

		Public Shared ReadOnly Property CodPes_PrecoMeta As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_PrecoMeta",  System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	

		Public Shared ReadOnly Property PrecoMeta_PrecoMeta As UAUADODB.Parameter
			Get
				' PrecoMeta_PrecoMeta and PrecoMetaFOB_PrecoMeta use another overload of the
				' factory. It takes the ADODB adDouble type and two extra arguments, 18 and 6,
				' instead of a SqlDbType and a single size.
				Return UAUADODBUtil.CriaADODBAParameter("@PrecoMeta_PrecoMeta", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
	

		Public Shared ReadOnly Property UsrAlt_PrecoMeta As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_PrecoMeta",  System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
	

		Public Shared ReadOnly Property DataAlt_PrecoMeta As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_PrecoMeta",  System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
	

		Public Shared ReadOnly Property TornarAutomatico_PrecoMeta As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TornarAutomatico_PrecoMeta",  System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
	

		Public Shared ReadOnly Property TipoPM_PrecoMeta As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoPM_PrecoMeta",  System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
	

		Public Shared ReadOnly Property Obra_PrecoMeta As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_PrecoMeta",  System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
	

		Public Shared ReadOnly Property Empresa_PrecoMeta As UAUADODB.Parameter
			Get
				' SmallInt matches the Short typed property Empresa_PrecoMeta, and TinyInt below
				' matches the Byte property Origem_PrecoMeta.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_PrecoMeta",  System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
	

		Public Shared ReadOnly Property PrecoMetaFOB_PrecoMeta As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PrecoMetaFOB_PrecoMeta", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
	

		Public Shared ReadOnly Property Origem_PrecoMeta As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Origem_PrecoMeta",  System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
	

		Public Shared ReadOnly Property DescrOrigem_PrecoMeta As UAUADODB.Parameter
			Get
				' DescrOrigem_PrecoMeta is the only column with a length of 500; the other VarChar
				' columns are at most 10 long.
				Return UAUADODBUtil.CriaADODBAParameter("@DescrOrigem_PrecoMeta",  System.Data.SqlDbType.VarChar, 500)
			End Get
		End Property
	
	End Class
#End Region	

#Region "ColumnNames"
''' <summary>
''' COM-visible twin of ColumnNames. VB's ComClass attribute exports its instance properties, and
''' each returned string equals the ColumnNames constant of the same name. COM callers obtain an
''' instance through ColumnNamesCOM.
''' </summary>
<Microsoft.VisualBasic.ComClass()>
Public class PrecoMetaColumnNames

	''' <summary>
	''' Returns the literal each time it is read; it holds no state.
	''' </summary>
	Public ReadOnly Property Num_PrecoMeta As String
		Get
			Return "Num_PrecoMeta"
		End Get
	End Property

	Public ReadOnly Property Unid_PrecoMeta As String
		Get
			Return "Unid_PrecoMeta"
		End Get
	End Property

	Public ReadOnly Property CodNacao_PrecoMeta As String
		Get
			Return "CodNacao_PrecoMeta"
		End Get
	End Property

	Public ReadOnly Property DescUf_PrecoMeta As String
		Get
			Return "DescUf_PrecoMeta"
		End Get
	End Property

	Public ReadOnly Property DataInicio_PrecoMeta As String
		Get
			Return "DataInicio_PrecoMeta"
		End Get
	End Property

	Public ReadOnly Property DataTermino_PrecoMeta As String
		Get
			Return "DataTermino_PrecoMeta"
		End Get
	End Property

	Public ReadOnly Property Tipo_PrecoMeta As String
		Get
			Return "Tipo_PrecoMeta"
		End Get
	End Property

	Public ReadOnly Property TipoItemProc_PrecoMeta As String
		Get
			Return "TipoItemProc_PrecoMeta"
		End Get
	End Property

	Public ReadOnly Property Insumo_PrecoMeta As String
		Get
			Return "Insumo_PrecoMeta"
		End Get
	End Property

	Public ReadOnly Property CodPes_PrecoMeta As String
		Get
			Return "CodPes_PrecoMeta"
		End Get
	End Property

	Public ReadOnly Property PrecoMeta_PrecoMeta As String
		Get
			Return "PrecoMeta_PrecoMeta"
		End Get
	End Property

	Public ReadOnly Property UsrAlt_PrecoMeta As String
		Get
			Return "UsrAlt_PrecoMeta"
		End Get
	End Property

	Public ReadOnly Property DataAlt_PrecoMeta As String
		Get
			Return "DataAlt_PrecoMeta"
		End Get
	End Property

	Public ReadOnly Property TornarAutomatico_PrecoMeta As String
		Get
			Return "TornarAutomatico_PrecoMeta"
		End Get
	End Property

	Public ReadOnly Property TipoPM_PrecoMeta As String
		Get
			Return "TipoPM_PrecoMeta"
		End Get
	End Property

	Public ReadOnly Property Obra_PrecoMeta As String
		Get
			Return "Obra_PrecoMeta"
		End Get
	End Property

	Public ReadOnly Property Empresa_PrecoMeta As String
		Get
			Return "Empresa_PrecoMeta"
		End Get
	End Property

	Public ReadOnly Property PrecoMetaFOB_PrecoMeta As String
		Get
			Return "PrecoMetaFOB_PrecoMeta"
		End Get
	End Property

	Public ReadOnly Property Origem_PrecoMeta As String
		Get
			Return "Origem_PrecoMeta"
		End Get
	End Property

	Public ReadOnly Property DescrOrigem_PrecoMeta As String
		Get
			Return "DescrOrigem_PrecoMeta"
		End Get
	End Property

End Class
''' <summary>
''' Constants used as column names in the parameters, as field lookups, as null checks and as join
''' condition keys. Renaming one changes both the column that the SQL addresses and the key under
''' which the tear-off finds join conditions.
''' </summary>
<ComVisible(false)> Public class ColumnNames

	Public Const Num_PrecoMeta As String = "Num_PrecoMeta"
	Public Const Unid_PrecoMeta As String = "Unid_PrecoMeta"
	Public Const CodNacao_PrecoMeta As String = "CodNacao_PrecoMeta"
	Public Const DescUf_PrecoMeta As String = "DescUf_PrecoMeta"
	Public Const DataInicio_PrecoMeta As String = "DataInicio_PrecoMeta"
	Public Const DataTermino_PrecoMeta As String = "DataTermino_PrecoMeta"
	Public Const Tipo_PrecoMeta As String = "Tipo_PrecoMeta"
	Public Const TipoItemProc_PrecoMeta As String = "TipoItemProc_PrecoMeta"
	Public Const Insumo_PrecoMeta As String = "Insumo_PrecoMeta"
	Public Const CodPes_PrecoMeta As String = "CodPes_PrecoMeta"
	Public Const PrecoMeta_PrecoMeta As String = "PrecoMeta_PrecoMeta"
	Public Const UsrAlt_PrecoMeta As String = "UsrAlt_PrecoMeta"
	Public Const DataAlt_PrecoMeta As String = "DataAlt_PrecoMeta"
	Public Const TornarAutomatico_PrecoMeta As String = "TornarAutomatico_PrecoMeta"
	Public Const TipoPM_PrecoMeta As String = "TipoPM_PrecoMeta"
	Public Const Obra_PrecoMeta As String = "Obra_PrecoMeta"
	Public Const Empresa_PrecoMeta As String = "Empresa_PrecoMeta"
	Public Const PrecoMetaFOB_PrecoMeta As String = "PrecoMetaFOB_PrecoMeta"
	Public Const Origem_PrecoMeta As String = "Origem_PrecoMeta"
	Public Const DescrOrigem_PrecoMeta As String = "DescrOrigem_PrecoMeta"

End Class
#End Region	

	''' <summary>
	''' Per-instance slots; every typed property passes the matching slot, together with the column
	''' name, to GetField.
	''' </summary>
	Private fields as New MyFields()
	''' <summary>
	''' Lazily created by Where, Aggregate and Joins respectively, then kept for the life of the
	''' entity.
	''' </summary>
	Private _whereClause as WhereClause = Nothing
	Private _aggregateClause as AggregateClause = Nothing
	Private _joins as JoinsProxy = Nothing

	''' <summary>
	''' One Field slot per column, all starting as Nothing. In this class they are read only as the
	''' first argument of GetField.
	''' </summary>
	Private Class MyFields
		Public Property Num_PrecoMeta As Field
		Public Property Unid_PrecoMeta As Field
		Public Property CodNacao_PrecoMeta As Field
		Public Property DescUf_PrecoMeta As Field
		Public Property DataInicio_PrecoMeta As Field
		Public Property DataTermino_PrecoMeta As Field
		Public Property Tipo_PrecoMeta As Field
		Public Property TipoItemProc_PrecoMeta As Field
		Public Property Insumo_PrecoMeta As Field
		Public Property CodPes_PrecoMeta As Field
		Public Property PrecoMeta_PrecoMeta As Field
		Public Property UsrAlt_PrecoMeta As Field
		Public Property DataAlt_PrecoMeta As Field
		Public Property TornarAutomatico_PrecoMeta As Field
		Public Property TipoPM_PrecoMeta As Field
		Public Property Obra_PrecoMeta As Field
		Public Property Empresa_PrecoMeta As Field
		Public Property PrecoMetaFOB_PrecoMeta As Field
		Public Property Origem_PrecoMeta As Field
		Public Property DescrOrigem_PrecoMeta As Field
	End Class

	''' <summary>
	''' QuerySource must be set before any builder is used. The tear-offs register where conditions
	''' under it, and LoadAll, LoadByPrimaryKey and the insert and delete commands all take the
	''' table name from it.
	''' </summary>
	Public Sub New() 
		MyBase.New()
		Me.QuerySource = "PrecoMeta"
	End Sub

	''' <summary>
	''' Adds nothing to the base behaviour. The info-based overload further down calls MyBase.AddNew
	''' directly, not this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()


	End Sub

''' <summary>
''' Selects every row and column with no parameters and returns LoadFromSql's result. Here the table
''' name is concatenated without the brackets that LoadByPrimaryKey and the commands put around it.
''' </summary>
Public Function LoadAll() As Boolean

	Dim parameters As ListDictionary = Nothing
    
	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)

End Function

''' <summary>
''' The ListDictionary maps the key parameter to its value. CriaDeclaracaoParametros turns that into
''' text placed before the SELECT, and GetWherePrimaryKey supplies the condition. For key 42, the
''' text is that declaration followed by SELECT * FROM [PrecoMeta] WHERE and the base class's key
''' condition, run with 42 bound.
''' </summary>
Public Overridable Function LoadByPrimaryKey(ByVal Num_PrecoMeta As Integer) As Boolean

	Dim parameters As ListDictionary = New ListDictionary()
	Dim _cmdParameters As String = ""

	parameters.Add(_PrecoMeta.Parameters.Num_PrecoMeta, Num_PrecoMeta)
	_cmdParameters = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

	Dim sql As String = _cmdParameters & "SELECT * FROM [" + Me.QuerySource + "] " & "WHERE " 
	Dim _wherePK As String = MyBase.GetWherePrimaryKey()
	sql &= _wherePK

	Return MyBase.LoadFromSql(sql, parameters)

End Function

#Region "COM Columns Names"
Private _columnNamesCOM As PrecoMetaColumnNames
''' <summary>
''' Created on the first call and reused afterwards, so COM callers share a single
''' PrecoMetaColumnNames per entity.
''' </summary>
Public Function ColumnNamesCOM() As PrecoMetaColumnNames
	If _columnNamesCOM Is Nothing Then
		_columnNamesCOM = New PrecoMetaColumnNames()
	End If
	Return _columnNamesCOM
End Function
#End Region

	''' <summary>
	''' Reads and writes go to the current row through the base class. The s_ twin and AddNew(info)
	''' write through this setter. Because it is Overridable, an override in a derived class also
	''' intercepts those writes.
	''' </summary>
	Public Overridable Property Num_PrecoMeta() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_PrecoMeta, ColumnNames.Num_PrecoMeta))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_PrecoMeta, ColumnNames.Num_PrecoMeta), Value)
		End Set
	End Property

	Public Overridable Property Unid_PrecoMeta() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Unid_PrecoMeta, ColumnNames.Unid_PrecoMeta))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Unid_PrecoMeta, ColumnNames.Unid_PrecoMeta), Value)
		End Set
	End Property

	Public Overridable Property CodNacao_PrecoMeta() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodNacao_PrecoMeta, ColumnNames.CodNacao_PrecoMeta))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodNacao_PrecoMeta, ColumnNames.CodNacao_PrecoMeta), Value)
		End Set
	End Property

	Public Overridable Property DescUf_PrecoMeta() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.DescUf_PrecoMeta, ColumnNames.DescUf_PrecoMeta))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.DescUf_PrecoMeta, ColumnNames.DescUf_PrecoMeta), Value)
		End Set
	End Property

	''' <summary>
	''' ValidaDadosNotNull checks this date on the info object before AddNew(info), Insert and
	''' Alter, not on the entity; this typed property itself accepts any DateTime.
	''' </summary>
	Public Overridable Property DataInicio_PrecoMeta() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataInicio_PrecoMeta, ColumnNames.DataInicio_PrecoMeta))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataInicio_PrecoMeta, ColumnNames.DataInicio_PrecoMeta), Value)
		End Set
	End Property

	Public Overridable Property DataTermino_PrecoMeta() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataTermino_PrecoMeta, ColumnNames.DataTermino_PrecoMeta))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataTermino_PrecoMeta, ColumnNames.DataTermino_PrecoMeta), Value)
		End Set
	End Property

	''' <summary>
	''' Bit columns map to Boolean here, and reads and writes go through GetBoolean and SetBoolean.
	''' </summary>
	Public Overridable Property Tipo_PrecoMeta() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.Tipo_PrecoMeta, ColumnNames.Tipo_PrecoMeta))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(Me.fields.Tipo_PrecoMeta, ColumnNames.Tipo_PrecoMeta), Value)
		End Set
	End Property

	Public Overridable Property TipoItemProc_PrecoMeta() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.TipoItemProc_PrecoMeta, ColumnNames.TipoItemProc_PrecoMeta))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(Me.fields.TipoItemProc_PrecoMeta, ColumnNames.TipoItemProc_PrecoMeta), Value)
		End Set
	End Property

	Public Overridable Property Insumo_PrecoMeta() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Insumo_PrecoMeta, ColumnNames.Insumo_PrecoMeta))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Insumo_PrecoMeta, ColumnNames.Insumo_PrecoMeta), Value)
		End Set
	End Property

	Public Overridable Property CodPes_PrecoMeta() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPes_PrecoMeta, ColumnNames.CodPes_PrecoMeta))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.CodPes_PrecoMeta, ColumnNames.CodPes_PrecoMeta), Value)
		End Set
	End Property

	''' <summary>
	''' Doubles are stored through SetDouble; the 18 and 6 given to the parameter factory play no
	''' part in this property.
	''' </summary>
	Public Overridable Property PrecoMeta_PrecoMeta() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.PrecoMeta_PrecoMeta, ColumnNames.PrecoMeta_PrecoMeta))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.PrecoMeta_PrecoMeta, ColumnNames.PrecoMeta_PrecoMeta), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_PrecoMeta() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_PrecoMeta, ColumnNames.UsrAlt_PrecoMeta))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_PrecoMeta, ColumnNames.UsrAlt_PrecoMeta), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_PrecoMeta() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_PrecoMeta, ColumnNames.DataAlt_PrecoMeta))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_PrecoMeta, ColumnNames.DataAlt_PrecoMeta), Value)
		End Set
	End Property

	Public Overridable Property TornarAutomatico_PrecoMeta() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.TornarAutomatico_PrecoMeta, ColumnNames.TornarAutomatico_PrecoMeta))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(Me.fields.TornarAutomatico_PrecoMeta, ColumnNames.TornarAutomatico_PrecoMeta), Value)
		End Set
	End Property

	Public Overridable Property TipoPM_PrecoMeta() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.TipoPM_PrecoMeta, ColumnNames.TipoPM_PrecoMeta))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(Me.fields.TipoPM_PrecoMeta, ColumnNames.TipoPM_PrecoMeta), Value)
		End Set
	End Property

	Public Overridable Property Obra_PrecoMeta() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_PrecoMeta, ColumnNames.Obra_PrecoMeta))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_PrecoMeta, ColumnNames.Obra_PrecoMeta), Value)
		End Set
	End Property

	Public Overridable Property Empresa_PrecoMeta() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_PrecoMeta, ColumnNames.Empresa_PrecoMeta))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_PrecoMeta, ColumnNames.Empresa_PrecoMeta), Value)
		End Set
	End Property

	Public Overridable Property PrecoMetaFOB_PrecoMeta() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.PrecoMetaFOB_PrecoMeta, ColumnNames.PrecoMetaFOB_PrecoMeta))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.PrecoMetaFOB_PrecoMeta, ColumnNames.PrecoMetaFOB_PrecoMeta), Value)
		End Set
	End Property

	''' <summary>
	''' Byte matches the TinyInt parameter, so a value outside 0 to 255 cannot be assigned through
	''' this property in the first place.
	''' </summary>
	Public Overridable Property Origem_PrecoMeta() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Origem_PrecoMeta, ColumnNames.Origem_PrecoMeta))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.Origem_PrecoMeta, ColumnNames.Origem_PrecoMeta), Value)
		End Set
	End Property

	Public Overridable Property DescrOrigem_PrecoMeta() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.DescrOrigem_PrecoMeta, ColumnNames.DescrOrigem_PrecoMeta))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.DescrOrigem_PrecoMeta, ColumnNames.DescrOrigem_PrecoMeta), Value)
		End Set
	End Property


 	''' <summary>
 	''' String twin of Num_PrecoMeta. The getter tests IsColumnNull first and returns an empty
 	''' string for NULL, so a NULL never reaches the typed getter. The setter treats the empty
 	''' string as NULL. Any other text is parsed with SetIntegerAsString and stored through the
 	''' typed property, so the text 17 calls SetIntegerAsString with it and assigns the result.
 	''' Every s_ property below follows this pattern with the helper that fits its type.
 	''' </summary>
 	Public Overridable Property s_Num_PrecoMeta As String
 		Get
		If MyBase.IsColumnNull(ColumnNames.Num_PrecoMeta) Then
			Return String.Empty
		Else
 			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_PrecoMeta, ColumnNames.Num_PrecoMeta))
 			End if
 		End Get
 		Set
       	' Only the empty string selects NULL. In VB string comparison Nothing also equals
       	' String.Empty, so assigning Nothing nulls the column too, while a string of spaces goes
       	' on to the parser.
       	If String.Empty = value Then
 				 MyBase.SetColumnNull(ColumnNames.Num_PrecoMeta) 
	    Else
 			 Me.Num_PrecoMeta = MyBase.SetIntegerAsString(value)
 			End If
 		End Set
 	End Property

 	Public Overridable Property s_Unid_PrecoMeta As String
 		Get
		If MyBase.IsColumnNull(ColumnNames.Unid_PrecoMeta) Then
			Return String.Empty
		Else
 			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Unid_PrecoMeta, ColumnNames.Unid_PrecoMeta))
 			End if
 		End Get
 		Set
       	If String.Empty = value Then
 				 MyBase.SetColumnNull(ColumnNames.Unid_PrecoMeta) 
	    Else
 			 Me.Unid_PrecoMeta = MyBase.SetStringAsString(value)
 			End If
 		End Set
 	End Property

 	Public Overridable Property s_CodNacao_PrecoMeta As String
 		Get
		If MyBase.IsColumnNull(ColumnNames.CodNacao_PrecoMeta) Then
			Return String.Empty
		Else
 			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodNacao_PrecoMeta, ColumnNames.CodNacao_PrecoMeta))
 			End if
 		End Get
 		Set
       	If String.Empty = value Then
 				 MyBase.SetColumnNull(ColumnNames.CodNacao_PrecoMeta) 
	    Else
 			 Me.CodNacao_PrecoMeta = MyBase.SetStringAsString(value)
 			End If
 		End Set
 	End Property

 	Public Overridable Property s_DescUf_PrecoMeta As String
 		Get
		If MyBase.IsColumnNull(ColumnNames.DescUf_PrecoMeta) Then
			Return String.Empty
		Else
 			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.DescUf_PrecoMeta, ColumnNames.DescUf_PrecoMeta))
 			End if
 		End Get
 		Set
       	If String.Empty = value Then
 				 MyBase.SetColumnNull(ColumnNames.DescUf_PrecoMeta) 
	    Else
 			 Me.DescUf_PrecoMeta = MyBase.SetStringAsString(value)
 			End If
 		End Set
 	End Property

 	''' <summary>
 	''' Dates go through GetDateTimeAsString and SetDateTimeAsString, so the text format accepted
 	''' and produced here is the one those base class helpers use.
 	''' </summary>
 	Public Overridable Property s_DataInicio_PrecoMeta As String
 		Get
		If MyBase.IsColumnNull(ColumnNames.DataInicio_PrecoMeta) Then
			Return String.Empty
		Else
 			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataInicio_PrecoMeta, ColumnNames.DataInicio_PrecoMeta))
 			End if
 		End Get
 		Set
       	If String.Empty = value Then
 				 MyBase.SetColumnNull(ColumnNames.DataInicio_PrecoMeta) 
	    Else
 			 Me.DataInicio_PrecoMeta = MyBase.SetDateTimeAsString(value)
 			End If
 		End Set
 	End Property

 	Public Overridable Property s_DataTermino_PrecoMeta As String
 		Get
		If MyBase.IsColumnNull(ColumnNames.DataTermino_PrecoMeta) Then
			Return String.Empty
		Else
 			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataTermino_PrecoMeta, ColumnNames.DataTermino_PrecoMeta))
 			End if
 		End Get
 		Set
       	If String.Empty = value Then
 				 MyBase.SetColumnNull(ColumnNames.DataTermino_PrecoMeta) 
	    Else
 			 Me.DataTermino_PrecoMeta = MyBase.SetDateTimeAsString(value)
 			End If
 		End Set
 	End Property

 	''' <summary>
 	''' Flags are turned into text and back by GetBooleanAsString and SetBooleanAsString. An empty
 	''' string gives NULL, not False.
 	''' </summary>
 	Public Overridable Property s_Tipo_PrecoMeta As String
 		Get
		If MyBase.IsColumnNull(ColumnNames.Tipo_PrecoMeta) Then
			Return String.Empty
		Else
 			Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.Tipo_PrecoMeta, ColumnNames.Tipo_PrecoMeta))
 			End if
 		End Get
 		Set
       	If String.Empty = value Then
 				 MyBase.SetColumnNull(ColumnNames.Tipo_PrecoMeta) 
	    Else
 			 Me.Tipo_PrecoMeta = MyBase.SetBooleanAsString(value)
 			End If
 		End Set
 	End Property

 	Public Overridable Property s_TipoItemProc_PrecoMeta As String
 		Get
		If MyBase.IsColumnNull(ColumnNames.TipoItemProc_PrecoMeta) Then
			Return String.Empty
		Else
 			Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.TipoItemProc_PrecoMeta, ColumnNames.TipoItemProc_PrecoMeta))
 			End if
 		End Get
 		Set
       	If String.Empty = value Then
 				 MyBase.SetColumnNull(ColumnNames.TipoItemProc_PrecoMeta) 
	    Else
 			 Me.TipoItemProc_PrecoMeta = MyBase.SetBooleanAsString(value)
 			End If
 		End Set
 	End Property

 	Public Overridable Property s_Insumo_PrecoMeta As String
 		Get
		If MyBase.IsColumnNull(ColumnNames.Insumo_PrecoMeta) Then
			Return String.Empty
		Else
 			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Insumo_PrecoMeta, ColumnNames.Insumo_PrecoMeta))
 			End if
 		End Get
 		Set
       	If String.Empty = value Then
 				 MyBase.SetColumnNull(ColumnNames.Insumo_PrecoMeta) 
	    Else
 			 Me.Insumo_PrecoMeta = MyBase.SetStringAsString(value)
 			End If
 		End Set
 	End Property

 	Public Overridable Property s_CodPes_PrecoMeta As String
 		Get
		If MyBase.IsColumnNull(ColumnNames.CodPes_PrecoMeta) Then
			Return String.Empty
		Else
 			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPes_PrecoMeta, ColumnNames.CodPes_PrecoMeta))
 			End if
 		End Get
 		Set
       	If String.Empty = value Then
 				 MyBase.SetColumnNull(ColumnNames.CodPes_PrecoMeta) 
	    Else
 			 Me.CodPes_PrecoMeta = MyBase.SetIntegerAsString(value)
 			End If
 		End Set
 	End Property

 	''' <summary>
 	''' An empty string sets the column to NULL rather than to 0, and reading a NULL back gives an
 	''' empty string.
 	''' </summary>
 	Public Overridable Property s_PrecoMeta_PrecoMeta As String
 		Get
		If MyBase.IsColumnNull(ColumnNames.PrecoMeta_PrecoMeta) Then
			Return String.Empty
		Else
 			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PrecoMeta_PrecoMeta, ColumnNames.PrecoMeta_PrecoMeta))
 			End if
 		End Get
 		Set
       	If String.Empty = value Then
 				 MyBase.SetColumnNull(ColumnNames.PrecoMeta_PrecoMeta) 
	    Else
 			 Me.PrecoMeta_PrecoMeta = MyBase.SetDoubleAsString(value)
 			End If
 		End Set
 	End Property

 	Public Overridable Property s_UsrAlt_PrecoMeta As String
 		Get
		If MyBase.IsColumnNull(ColumnNames.UsrAlt_PrecoMeta) Then
			Return String.Empty
		Else
 			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_PrecoMeta, ColumnNames.UsrAlt_PrecoMeta))
 			End if
 		End Get
 		Set
       	If String.Empty = value Then
 				 MyBase.SetColumnNull(ColumnNames.UsrAlt_PrecoMeta) 
	    Else
 			 Me.UsrAlt_PrecoMeta = MyBase.SetStringAsString(value)
 			End If
 		End Set
 	End Property

 	Public Overridable Property s_DataAlt_PrecoMeta As String
 		Get
		If MyBase.IsColumnNull(ColumnNames.DataAlt_PrecoMeta) Then
			Return String.Empty
		Else
 			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_PrecoMeta, ColumnNames.DataAlt_PrecoMeta))
 			End if
 		End Get
 		Set
       	If String.Empty = value Then
 				 MyBase.SetColumnNull(ColumnNames.DataAlt_PrecoMeta) 
	    Else
 			 Me.DataAlt_PrecoMeta = MyBase.SetDateTimeAsString(value)
 			End If
 		End Set
 	End Property

 	Public Overridable Property s_TornarAutomatico_PrecoMeta As String
 		Get
		If MyBase.IsColumnNull(ColumnNames.TornarAutomatico_PrecoMeta) Then
			Return String.Empty
		Else
 			Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.TornarAutomatico_PrecoMeta, ColumnNames.TornarAutomatico_PrecoMeta))
 			End if
 		End Get
 		Set
       	If String.Empty = value Then
 				 MyBase.SetColumnNull(ColumnNames.TornarAutomatico_PrecoMeta) 
	    Else
 			 Me.TornarAutomatico_PrecoMeta = MyBase.SetBooleanAsString(value)
 			End If
 		End Set
 	End Property

 	Public Overridable Property s_TipoPM_PrecoMeta As String
 		Get
		If MyBase.IsColumnNull(ColumnNames.TipoPM_PrecoMeta) Then
			Return String.Empty
		Else
 			Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.TipoPM_PrecoMeta, ColumnNames.TipoPM_PrecoMeta))
 			End if
 		End Get
 		Set
       	If String.Empty = value Then
 				 MyBase.SetColumnNull(ColumnNames.TipoPM_PrecoMeta) 
	    Else
 			 Me.TipoPM_PrecoMeta = MyBase.SetBooleanAsString(value)
 			End If
 		End Set
 	End Property

 	Public Overridable Property s_Obra_PrecoMeta As String
 		Get
		If MyBase.IsColumnNull(ColumnNames.Obra_PrecoMeta) Then
			Return String.Empty
		Else
 			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_PrecoMeta, ColumnNames.Obra_PrecoMeta))
 			End if
 		End Get
 		Set
       	If String.Empty = value Then
 				 MyBase.SetColumnNull(ColumnNames.Obra_PrecoMeta) 
	    Else
 			 Me.Obra_PrecoMeta = MyBase.SetStringAsString(value)
 			End If
 		End Set
 	End Property

 	''' <summary>
 	''' SetShortAsString parses the text into the Short type used by the SmallInt column before it
 	''' is assigned through Empresa_PrecoMeta.
 	''' </summary>
 	Public Overridable Property s_Empresa_PrecoMeta As String
 		Get
		If MyBase.IsColumnNull(ColumnNames.Empresa_PrecoMeta) Then
			Return String.Empty
		Else
 			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_PrecoMeta, ColumnNames.Empresa_PrecoMeta))
 			End if
 		End Get
 		Set
       	If String.Empty = value Then
 				 MyBase.SetColumnNull(ColumnNames.Empresa_PrecoMeta) 
	    Else
 			 Me.Empresa_PrecoMeta = MyBase.SetShortAsString(value)
 			End If
 		End Set
 	End Property

 	Public Overridable Property s_PrecoMetaFOB_PrecoMeta As String
 		Get
		If MyBase.IsColumnNull(ColumnNames.PrecoMetaFOB_PrecoMeta) Then
			Return String.Empty
		Else
 			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PrecoMetaFOB_PrecoMeta, ColumnNames.PrecoMetaFOB_PrecoMeta))
 			End if
 		End Get
 		Set
       	If String.Empty = value Then
 				 MyBase.SetColumnNull(ColumnNames.PrecoMetaFOB_PrecoMeta) 
	    Else
 			 Me.PrecoMetaFOB_PrecoMeta = MyBase.SetDoubleAsString(value)
 			End If
 		End Set
 	End Property

 	''' <summary>
 	''' SetByteAsString parses the text into the Byte type used by the TinyInt column before it is
 	''' assigned through Origem_PrecoMeta.
 	''' </summary>
 	Public Overridable Property s_Origem_PrecoMeta As String
 		Get
		If MyBase.IsColumnNull(ColumnNames.Origem_PrecoMeta) Then
			Return String.Empty
		Else
 			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Origem_PrecoMeta, ColumnNames.Origem_PrecoMeta))
 			End if
 		End Get
 		Set
       	If String.Empty = value Then
 				 MyBase.SetColumnNull(ColumnNames.Origem_PrecoMeta) 
	    Else
 			 Me.Origem_PrecoMeta = MyBase.SetByteAsString(value)
 			End If
 		End Set
 	End Property

 	Public Overridable Property s_DescrOrigem_PrecoMeta As String
 		Get
		If MyBase.IsColumnNull(ColumnNames.DescrOrigem_PrecoMeta) Then
			Return String.Empty
		Else
 			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.DescrOrigem_PrecoMeta, ColumnNames.DescrOrigem_PrecoMeta))
 			End if
 		End Get
 		Set
       	If String.Empty = value Then
 				 MyBase.SetColumnNull(ColumnNames.DescrOrigem_PrecoMeta) 
	    Else
 			 Me.DescrOrigem_PrecoMeta = MyBase.SetStringAsString(value)
 			End If
 		End Set
 	End Property


	''' <summary>
	''' Created on the first read and reused, so every caller that reads Where shares the same
	''' per-column caches until WhereClauseReset clears them.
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
	''' Same lazy pattern as Where; the aggregate caches persist until AggregateClauseReset.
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
	''' Builds a text command whose column list and markers come from the parameters appended by
	''' CreateParameters, leaving out the key. With the 19 non-key columns, str becomes
	''' [Unid_PrecoMeta],…,[DescrOrigem_PrecoMeta], and par becomes 19 ? markers. Each ends with a
	''' comma that ToString(0, Length - 1) cuts off.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
      	Dim str As StringBuilder = New StringBuilder()
		Dim par As StringBuilder = New StringBuilder()
           
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' The key must be appended last by CreateParameters. ADODB binds ? markers by position,
		' and the final ? in SELECT ? = SCOPE_IDENTITY() has to line up with the key parameter,
		' which is the 20th.
		CreateParameters(cmd)

		Dim p As UAUADODB.Parameter 
		For Each p In cmd.Parameters
			' The test compares names rather than objects, because Parameters calls the factory
			' again on every read.
			If p.Name <> _PrecoMeta.Parameters.Num_PrecoMeta.Name Then
				str.Append("[")
				str.Append(p.Name.Replace("@", ""))
				str.Append("],")
				par.Append("?,")
			End If
        Next

		Dim p_key As UAUADODB.Parameter = New UAUADODB.ParameterClass

		p_key = cmd.Parameters(_PrecoMeta.Parameters.Num_PrecoMeta.Name)
		' Output direction lets the identity value that SCOPE_IDENTITY() returns for this insert
		' come back through the key parameter after execution.
		p_key.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

		' The resulting text is INSERT INTO [PrecoMeta] (…19 columns…) VALUES (…19 ?…) followed by
		' SELECT ? = SCOPE_IDENTITY(). That makes 20 markers in all, matching the 20 appended
		' parameters.
		cmd.CommandText = [String].Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, str.ToString(0, str.Length - 1), par.ToString(0, par.Length - 1), "?"})

		Return cmd

	End Function	

	''' <summary>
	''' Appends all twenty parameters, key last, and lets the base class write the UPDATE text from
	''' that collection. Whatever text it writes sees the parameters in the order CreateParameters
	''' appends them.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only the key parameter is appended. The command text is the declaration produced for that
	''' one parameter, followed by DELETE FROM [PrecoMeta] WHERE and the key condition from
	''' GetWherePrimaryKey. This is the same combination LoadByPrimaryKey uses for its SELECT.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

       	Dim sqlbuilder As StringBuilder = New StringBuilder()

	    Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_PrecoMeta.Parameters.Num_PrecoMeta)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText  += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd

	End Function
	
''' <summary>
''' Appends the nineteen data columns and then the key. The insert command depends on the key being
''' last. Adding a column needs a matching entry in Parameters, ColumnNames, MyFields, the typed and
''' s_ properties, and this list.
''' </summary>
Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_PrecoMeta.Parameters.Unid_PrecoMeta)
		cmd.Parameters.Append(_PrecoMeta.Parameters.CodNacao_PrecoMeta)
		cmd.Parameters.Append(_PrecoMeta.Parameters.DescUf_PrecoMeta)
		cmd.Parameters.Append(_PrecoMeta.Parameters.DataInicio_PrecoMeta)
		cmd.Parameters.Append(_PrecoMeta.Parameters.DataTermino_PrecoMeta)
		cmd.Parameters.Append(_PrecoMeta.Parameters.Tipo_PrecoMeta)
		cmd.Parameters.Append(_PrecoMeta.Parameters.TipoItemProc_PrecoMeta)
		cmd.Parameters.Append(_PrecoMeta.Parameters.Insumo_PrecoMeta)
		cmd.Parameters.Append(_PrecoMeta.Parameters.CodPes_PrecoMeta)
		cmd.Parameters.Append(_PrecoMeta.Parameters.PrecoMeta_PrecoMeta)
		cmd.Parameters.Append(_PrecoMeta.Parameters.UsrAlt_PrecoMeta)
		cmd.Parameters.Append(_PrecoMeta.Parameters.DataAlt_PrecoMeta)
		cmd.Parameters.Append(_PrecoMeta.Parameters.TornarAutomatico_PrecoMeta)
		cmd.Parameters.Append(_PrecoMeta.Parameters.TipoPM_PrecoMeta)
		cmd.Parameters.Append(_PrecoMeta.Parameters.Obra_PrecoMeta)
		cmd.Parameters.Append(_PrecoMeta.Parameters.Empresa_PrecoMeta)
		cmd.Parameters.Append(_PrecoMeta.Parameters.PrecoMetaFOB_PrecoMeta)
		cmd.Parameters.Append(_PrecoMeta.Parameters.Origem_PrecoMeta)
		cmd.Parameters.Append(_PrecoMeta.Parameters.DescrOrigem_PrecoMeta)
		cmd.Parameters.Append(_PrecoMeta.Parameters.Num_PrecoMeta)

	End Sub

''' <summary>
''' Single-element array: Num_PrecoMeta alone is the key, and the same column is reported as the
''' identity below.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() As String()

	Return New String(){ColumnNames.Num_PrecoMeta}

End Function

''' <summary>
''' Reporting the key as the identity matches the insert command, which leaves it out of the column
''' list and reads it back from SCOPE_IDENTITY().
''' </summary>
Protected Overrides Function GetIdentityField() As String

	Return ColumnNames.Num_PrecoMeta

End Function

''' <summary>
''' Moves the cursor to row Index, counting from 0, by rewinding and stepping. Index &lt;= 0
''' gives the first row. Index &gt;= RowCount steps RowCount - 1 times, to the last row. With 5
''' rows, Item(3) calls MoveNext 3 times and lands on the fourth row, Item(7) calls it 4 times,
''' and Item(-2) only rewinds. Each call starts again from the first row, so cost grows with
''' Index.
''' </summary>
Public Sub Item (ByVal Index as Integer)
	' With no rows, every Index of 0 or more takes this branch. The loop 0 To -2 is empty, so only
	' Rewind runs.
	If Index >= MyBase.RowCount Then 
		MyBase.Rewind()
		For i as Integer = 0 To MyBase.RowCount - 2
			MyBase.MoveNext()
		Next
		
		Return
	ElseIf Index <= 0 Then
		MyBase.Rewind()
		Return
	End If
	
	MyBase.Rewind()
	
	For i as Integer = 0 To Index - 1
		MyBase.MoveNext()
	Next

End Sub

''' <summary>
''' SetJoins is called only once, when the proxy is created. The Query and this property then share
''' one JoinsProxy for the life of the entity.
''' </summary>
Public ReadOnly Property Joins() As JoinsProxy
	Get
		If _joins is Nothing Then
			_joins = new JoinsProxy()
			MyBase.Query.SetJoins(_joins)
		End If

		Return _joins
	End Get
End Property

''' <summary>
''' Single validation entry point for AddNew(info), Insert and Alter. It runs the required-field
''' checks and lets their exception propagate unchanged.
''' </summary>
Private sub ValidaDados(ByVal objPrecoMetaInfo as PrecoMetaInfo)
     Try
 		ValidaDadosNotNull(objPrecoMetaInfo)
	
	Catch ex As Exception
		Throw 
	End Try
End Sub

''' <summary>
''' Called first by both Delete overloads, with the key that is about to be removed.
''' </summary>
Private sub ValidaDELETE(ByVal Num_PrecoMeta As Integer)
 
End Sub

''' <summary>
''' Collects the names of the required columns that are missing into one comma-terminated list and
''' throws a single ExceptionValoresInvalidos carrying it, so the caller sees all the problems at
''' once. A string column counts as missing only when it is Nothing; an empty string passes. With
''' Unid_PrecoMeta and UsrAlt_PrecoMeta both Nothing, the list is Unid_PrecoMeta,UsrAlt_PrecoMeta,
''' with a trailing comma.
''' </summary>
Private sub ValidaDadosNotNull(ByVal objPrecoMetaInfo as PrecoMetaInfo)
     Dim _msg As String = ""
     Try

		If Not(objPrecoMetaInfo.Unid_PrecoMeta IsNot Nothing) Then
			_msg &= "Unid_PrecoMeta,"
		End If
		If objPrecoMetaInfo.DataInicio_PrecoMeta = "#12:00:00 AM#" Then
			_msg &= "DataInicio_PrecoMeta,"
		End If
		If objPrecoMetaInfo.DataTermino_PrecoMeta = "#12:00:00 AM#" Then
			_msg &= "DataTermino_PrecoMeta,"
		End If
		If Not(objPrecoMetaInfo.Insumo_PrecoMeta IsNot Nothing) Then
			_msg &= "Insumo_PrecoMeta,"
		End If
		If Not(objPrecoMetaInfo.UsrAlt_PrecoMeta IsNot Nothing) Then
			_msg &= "UsrAlt_PrecoMeta,"
		End If
		If objPrecoMetaInfo.DataAlt_PrecoMeta = "#12:00:00 AM#" Then
			_msg &= "DataAlt_PrecoMeta,"
		End If
		' An empty _msg means every check passed, and the method returns without throwing.
		If _msg <> "" Then
			Throw New ExceptionValoresInvalidos("", _msg)
		End If
	Catch ex As Exception
		Throw
	End Try
End Sub


''' <summary>
''' Validates, then picks the row to fill. With rows loaded, FindByPrimaryKey searches for the
''' info's key, and a new row is added only when that search ends at EOF. With no rows loaded, a new
''' row is always added. A match is overwritten in place, so calling this twice with the same key
''' fills one row, not two.
''' </summary>
Public Overloads Sub AddNew(ByVal objPrecoMetaInfo as PrecoMetaInfo )
      Try
	ValidaDados(objPrecoMetaInfo)
		
	If MyBase.RowCount <> 0 Then
		MyBase.FindByPrimaryKey(objPrecoMetaInfo)
		If Me.DefaultView.EOF = True Then
			MyBase.AddNew()
		End If
	Else
		MyBase.AddNew()
	End If
	' Num_PrecoMeta is never copied from the info; a new row gets its key from the identity
	' reported by GetIdentityField.
	Me.Unid_PrecoMeta = objPrecoMetaInfo.Unid_PrecoMeta
	' Nullable columns copy a NULL across explicitly instead of the info's default value, so a
	' NULL in the info stays NULL in the row. The required, Boolean and Double columns are
	' assigned without such a test.
	If objPrecoMetaInfo.IsColumnNull(objPrecoMetaInfo.ColumnNames().CodNacao_PrecoMeta) Then
		MyBase.SetColumnNull(objPrecoMetaInfo.ColumnNames().CodNacao_PrecoMeta)
	Else
		Me.CodNacao_PrecoMeta = objPrecoMetaInfo.CodNacao_PrecoMeta
	End If

	If objPrecoMetaInfo.IsColumnNull(objPrecoMetaInfo.ColumnNames().DescUf_PrecoMeta) Then
		MyBase.SetColumnNull(objPrecoMetaInfo.ColumnNames().DescUf_PrecoMeta)
	Else
		Me.DescUf_PrecoMeta = objPrecoMetaInfo.DescUf_PrecoMeta
	End If

	Me.DataInicio_PrecoMeta = objPrecoMetaInfo.DataInicio_PrecoMeta
	Me.DataTermino_PrecoMeta = objPrecoMetaInfo.DataTermino_PrecoMeta
	Me.Tipo_PrecoMeta = objPrecoMetaInfo.Tipo_PrecoMeta
	Me.TipoItemProc_PrecoMeta = objPrecoMetaInfo.TipoItemProc_PrecoMeta
	Me.Insumo_PrecoMeta = objPrecoMetaInfo.Insumo_PrecoMeta
	If objPrecoMetaInfo.IsColumnNull(objPrecoMetaInfo.ColumnNames().CodPes_PrecoMeta) Then
		MyBase.SetColumnNull(objPrecoMetaInfo.ColumnNames().CodPes_PrecoMeta)
	Else
		Me.CodPes_PrecoMeta = objPrecoMetaInfo.CodPes_PrecoMeta
	End If

	Me.PrecoMeta_PrecoMeta = objPrecoMetaInfo.PrecoMeta_PrecoMeta
	Me.UsrAlt_PrecoMeta = objPrecoMetaInfo.UsrAlt_PrecoMeta
	Me.DataAlt_PrecoMeta = objPrecoMetaInfo.DataAlt_PrecoMeta
	Me.TornarAutomatico_PrecoMeta = objPrecoMetaInfo.TornarAutomatico_PrecoMeta
	Me.TipoPM_PrecoMeta = objPrecoMetaInfo.TipoPM_PrecoMeta
	If objPrecoMetaInfo.IsColumnNull(objPrecoMetaInfo.ColumnNames().Obra_PrecoMeta) Then
		MyBase.SetColumnNull(objPrecoMetaInfo.ColumnNames().Obra_PrecoMeta)
	Else
		Me.Obra_PrecoMeta = objPrecoMetaInfo.Obra_PrecoMeta
	End If

	If objPrecoMetaInfo.IsColumnNull(objPrecoMetaInfo.ColumnNames().Empresa_PrecoMeta) Then
		MyBase.SetColumnNull(objPrecoMetaInfo.ColumnNames().Empresa_PrecoMeta)
	Else
		Me.Empresa_PrecoMeta = objPrecoMetaInfo.Empresa_PrecoMeta
	End If

	Me.PrecoMetaFOB_PrecoMeta = objPrecoMetaInfo.PrecoMetaFOB_PrecoMeta
	If objPrecoMetaInfo.IsColumnNull(objPrecoMetaInfo.ColumnNames().Origem_PrecoMeta) Then
		MyBase.SetColumnNull(objPrecoMetaInfo.ColumnNames().Origem_PrecoMeta)
	Else
		Me.Origem_PrecoMeta = objPrecoMetaInfo.Origem_PrecoMeta
	End If

	If objPrecoMetaInfo.IsColumnNull(objPrecoMetaInfo.ColumnNames().DescrOrigem_PrecoMeta) Then
		MyBase.SetColumnNull(objPrecoMetaInfo.ColumnNames().DescrOrigem_PrecoMeta)
	Else
		Me.DescrOrigem_PrecoMeta = objPrecoMetaInfo.DescrOrigem_PrecoMeta
	End If

		
	Catch ex As Exception
		Throw 
	End Try
End Sub	

''' <summary>
''' Validation runs first, so data that fails the checks never reaches MyBase.Insert. The returned
''' number is read from the same info object after the base insert. The insert command built above
''' brings the new key back through its output parameter from SCOPE_IDENTITY().
''' </summary>
Public Function Insert(ByVal objPrecoMetaInfo as PrecoMetaInfo ) as Integer
      Try
	ValidaDados(objPrecoMetaInfo)
		
	MyBase.Insert(objPrecoMetaInfo)

	Return objPrecoMetaInfo.Num_PrecoMeta
		
	Catch ex As Exception
		Throw 
	End Try
End Function	


''' <summary>
''' Runs the same required-field checks as Insert before handing the info to MyBase.Alter. A failing
''' check throws before any change is sent.
''' </summary>
Public Sub Alter(ByVal objPrecoMetaInfo as PrecoMetaInfo )    
      Try
	ValidaDados(objPrecoMetaInfo)
		
	MyBase.Alter(objPrecoMetaInfo)

	
	Catch ex As Exception
		Throw 
	End Try
End Sub

''' <summary>
''' Wraps the key in an otherwise empty info so both overloads share one path; only Num_PrecoMeta is
''' set on it.
''' </summary>
Public Sub Delete(ByVal Num_PrecoMeta as Integer)
      Try
	ValidaDELETE(Num_PrecoMeta)
		
	Dim objPrecoMetaInfo as New PrecoMetaInfo
	objPrecoMetaInfo.Num_PrecoMeta = Num_PrecoMeta			

	Delete(objPrecoMetaInfo)
	
	Catch ex As Exception
		Throw 
	End Try
End Sub

''' <summary>
''' Deletes through the base class first. Then, if any rows are loaded, it also removes the same row
''' from them. Position and filter are saved before the search and restored after it, so a caller
''' iterating the loaded rows keeps its place and its filter.
''' </summary>
Public Sub Delete(ByVal objPrecoMetaInfo as PrecoMetaInfo)
       Dim obj As New PrecoMeta
      Try
	ValidaDELETE(objPrecoMetaInfo.Num_PrecoMeta)
		
	MyBase.Delete(objPrecoMetaInfo)

	If MyBase.RowCount <> 0 Then
		MyBase.ArmazenarPosicaoEFiltro()
		' A new info holding only the key is used for the search, so the other values in the
		' caller's info play no part in finding the row.
		Dim _objPrecoMetaInfo As New PrecoMetaInfo
		_objPrecoMetaInfo.Num_PrecoMeta = objPrecoMetaInfo.Num_PrecoMeta
		MyBase.FindByPrimaryKey(_objPrecoMetaInfo)

	    ' EOF after the search means the row was not among the loaded rows, and the local data is
	    ' left as it was. Otherwise the row is deleted from the view and AcceptChanges commits
	    ' that local removal, since the database delete has already run above.
	    If Not Me.DefaultView.EOF   Then
			Me.DefaultView.Delete()
			Me.AcceptChanges()
	    End If
		MyBase.RestaurarPosicaoFiltro()
	End If
	Catch ex As Exception
		Throw 
	End Try
End Sub

''' <summary>
''' Copies the current row into a new info. The test fails when the view is at BOF or EOF, so
''' that there is no current row; then an info with default values is returned. For nullable
''' columns, a NULL leaves the info property unset.
''' </summary>
Public Function GetInfoData() as PrecoMetaInfo
       Dim objPrecoMetaInfo As New PrecoMetaInfo
	If Not Me.DefaultView.EOF   AndAlso Not Me.DefaultView.BOF Then
			' The key and the columns that AddNew(info) assigns without a test are copied
			' directly. The other seven are copied only when not NULL, which is the same split
			' AddNew(info) uses.
			objPrecoMetaInfo.Num_PrecoMeta = Me.Num_PrecoMeta
			objPrecoMetaInfo.Unid_PrecoMeta = Me.Unid_PrecoMeta
			' These null checks name the columns with string literals equal to the ColumnNames
			' constants, so renaming a column means updating them here as well.
			If Not MyBase.IsColumnNull("CodNacao_PrecoMeta") Then
				objPrecoMetaInfo.CodNacao_PrecoMeta = Me.CodNacao_PrecoMeta
			End If
			If Not MyBase.IsColumnNull("DescUf_PrecoMeta") Then
				objPrecoMetaInfo.DescUf_PrecoMeta = Me.DescUf_PrecoMeta
			End If
			objPrecoMetaInfo.DataInicio_PrecoMeta = Me.DataInicio_PrecoMeta
			objPrecoMetaInfo.DataTermino_PrecoMeta = Me.DataTermino_PrecoMeta
			objPrecoMetaInfo.Tipo_PrecoMeta = Me.Tipo_PrecoMeta
			objPrecoMetaInfo.TipoItemProc_PrecoMeta = Me.TipoItemProc_PrecoMeta
			objPrecoMetaInfo.Insumo_PrecoMeta = Me.Insumo_PrecoMeta
			If Not MyBase.IsColumnNull("CodPes_PrecoMeta") Then
				objPrecoMetaInfo.CodPes_PrecoMeta = Me.CodPes_PrecoMeta
			End If
			objPrecoMetaInfo.PrecoMeta_PrecoMeta = Me.PrecoMeta_PrecoMeta
			objPrecoMetaInfo.UsrAlt_PrecoMeta = Me.UsrAlt_PrecoMeta
			objPrecoMetaInfo.DataAlt_PrecoMeta = Me.DataAlt_PrecoMeta
			objPrecoMetaInfo.TornarAutomatico_PrecoMeta = Me.TornarAutomatico_PrecoMeta
			objPrecoMetaInfo.TipoPM_PrecoMeta = Me.TipoPM_PrecoMeta
			If Not MyBase.IsColumnNull("Obra_PrecoMeta") Then
				objPrecoMetaInfo.Obra_PrecoMeta = Me.Obra_PrecoMeta
			End If
			If Not MyBase.IsColumnNull("Empresa_PrecoMeta") Then
				objPrecoMetaInfo.Empresa_PrecoMeta = Me.Empresa_PrecoMeta
			End If
			objPrecoMetaInfo.PrecoMetaFOB_PrecoMeta = Me.PrecoMetaFOB_PrecoMeta
			If Not MyBase.IsColumnNull("Origem_PrecoMeta") Then
				objPrecoMetaInfo.Origem_PrecoMeta = Me.Origem_PrecoMeta
			End If
			If Not MyBase.IsColumnNull("DescrOrigem_PrecoMeta") Then
				objPrecoMetaInfo.DescrOrigem_PrecoMeta = Me.DescrOrigem_PrecoMeta
			End If

	End If
		Return objPrecoMetaInfo
	
End Function

End Class
