' Builds equality filters and aggregate parameters for the _ItensPatLoc entity's query. In the
' where clause, each tear-off property makes a new WhereParameter with the Equal operand for one
' column and registers it right away with the owning entity's Query under its QuerySource. The
' WhereClause properties cache the first tear-off result per column, so repeated reads reuse one
' registered filter. WhereClauseReset clears those caches and flushes the query's where
' parameters, so later reads start from an empty filter set. AggregateClause caches parameters the
' same way, but it gets them from a lazily created TearOffAggregateParameter.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensPatLoc
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' ComVisible(False) hides this type from COM clients; it is reached through the
		''' WhereClause that builds it.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning WhereClause so every property can reach _clause._entity.Query and
			''' QuerySource. Passing Nothing makes each property read throw a
			''' NullReferenceException.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' All properties in this class follow one pattern: build a new parameter, register it,
			''' return it. Nothing is cached here, so every read adds another filter to the query;
			''' the WhereClause properties below do the caching.
			''' </summary>
			Public ReadOnly Property EmpLoc_ItensLoc() As WhereParameter
				Get
					' The first argument is the column name as a literal, the second is the
					' matching member of Parameters, and the operand is always Equal. Renaming a
					' column means changing both so they stay aligned.
					Dim where As WhereParameter = New WhereParameter("EmpLoc_ItensLoc", Parameters.EmpLoc_ItensLoc, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so just reading this property
					' changes the query; callers set the returned parameter's value afterwards on
					' the same instance the query already holds.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' Returns the same object that was just registered, so any later change made
					' through it shows up in the query.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same steps as EmpLoc_ItensLoc; reading this twice puts two separate ObraLoc_ItensLoc
			''' equality filters into the query.
			''' </summary>
			Public ReadOnly Property ObraLoc_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ObraLoc_ItensLoc", Parameters.ObraLoc_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodLoc_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodLoc_ItensLoc", Parameters.CodLoc_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPat_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumPat_ItensLoc", Parameters.NumPat_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIns_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodIns_ItensLoc", Parameters.CodIns_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSolic_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumSolic_ItensLoc", Parameters.NumSolic_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an Equal filter on the price column; only equality is set here, so any range
			''' condition depends on what the caller does with the returned parameter.
			''' </summary>
			Public ReadOnly Property PrecoLoc_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PrecoLoc_ItensLoc", Parameters.PrecoLoc_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adds an Equal filter on DataIni_ItensLoc. Reading DataFim_ItensLoc as well adds a
			''' second filter, and the query then holds both.
			''' </summary>
			Public ReadOnly Property DataIni_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataIni_ItensLoc", Parameters.DataIni_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataFim_ItensLoc", Parameters.DataFim_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Status_ItensLoc", Parameters.Status_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrAlt_ItensLoc", Parameters.UsrAlt_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataAlt_ItensLoc", Parameters.DataAlt_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrEntr_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrEntr_ItensLoc", Parameters.UsrEntr_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrDev_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrDev_ItensLoc", Parameters.UsrDev_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEntr_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataEntr_ItensLoc", Parameters.DataEntr_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataDev_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataDev_ItensLoc", Parameters.DataDev_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obs_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Obs_ItensLoc", Parameters.Obs_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers an Equal filter for Anexos_ItensLoc under the same entity QuerySource as
			''' every other property here.
			''' </summary>
			Public ReadOnly Property Anexos_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Anexos_ItensLoc", Parameters.Anexos_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrReceb_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrReceb_ItensLoc", Parameters.UsrReceb_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataReceb_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataReceb_ItensLoc", Parameters.DataReceb_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCadReceb_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCadReceb_ItensLoc", Parameters.DataCadReceb_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObsReceb_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ObsReceb_ItensLoc", Parameters.ObsReceb_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObsDev_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ObsDev_ItensLoc", Parameters.ObsDev_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodRespEq_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodRespEq_ItensLoc", Parameters.CodRespEq_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRespEq_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataRespEq_ItensLoc", Parameters.DataRespEq_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodLocArm_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodLocArm_ItensLoc", Parameters.CodLocArm_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeTempoLoc_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeTempoLoc_ItensLoc", Parameters.QtdeTempoLoc_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The column name literal is "PrecoLocImprodutivo_Pat", without the _ItensLoc suffix
			''' the other columns use, and it is sent to the query exactly as written.
			''' </summary>
			Public ReadOnly Property PrecoLocImprodutivo_Pat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PrecoLocImprodutivo_Pat", Parameters.PrecoLocImprodutivo_Pat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorAcresc_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorAcresc_ItensLoc", Parameters.ValorAcresc_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorDesc_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorDesc_ItensLoc", Parameters.ValorDesc_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Last tear-off property; any new column needs a property built this way plus a cached
			''' WhereClause property and a line in WhereClauseReset.
			''' </summary>
			Public ReadOnly Property ValorTotal_ItensLoc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorTotal_ItensLoc", Parameters.ValorTotal_ItensLoc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The back-reference set by the constructor; it is the only state this class holds,
			''' which is why every property can rebuild its parameter on each read.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' Lazy cache over the tear-off: the first read creates and registers the filter, and later
		''' reads return the cached one without adding to the query. For example, reading
		''' DataEntr_ItensLoc twice leaves one DataEntr_ItensLoc filter in the query, not two.
		''' </summary>
		Public ReadOnly Property DataEntr_ItensLoc() As WhereParameter 
			Get
				' A field of Nothing means no filter for this column has been registered since
				' construction or since the last WhereClauseReset.
				If _DataEntr_ItensLoc_W Is Nothing Then
					' Going through TearOff is what registers the parameter, so the cache keeps
					' registration to once per column per reset.
					_DataEntr_ItensLoc_W = TearOff.DataEntr_ItensLoc
				End If
				Return _DataEntr_ItensLoc_W
			End Get
		End Property

		''' <summary>
		''' Same caching as DataEntr_ItensLoc; the cached field is what WhereClauseReset clears.
		''' </summary>
		Public ReadOnly Property DataDev_ItensLoc() As WhereParameter 
			Get
				If _DataDev_ItensLoc_W Is Nothing Then
					_DataDev_ItensLoc_W = TearOff.DataDev_ItensLoc
				End If
				Return _DataDev_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property Obs_ItensLoc() As WhereParameter 
			Get
				If _Obs_ItensLoc_W Is Nothing Then
					_Obs_ItensLoc_W = TearOff.Obs_ItensLoc
				End If
				Return _Obs_ItensLoc_W
			End Get
		End Property

		''' <summary>
		''' Same cached pattern for Anexos_ItensLoc; after a reset, the next read builds and
		''' registers a new filter.
		''' </summary>
		Public ReadOnly Property Anexos_ItensLoc() As WhereParameter 
			Get
				If _Anexos_ItensLoc_W Is Nothing Then
					_Anexos_ItensLoc_W = TearOff.Anexos_ItensLoc
				End If
				Return _Anexos_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property UsrReceb_ItensLoc() As WhereParameter 
			Get
				If _UsrReceb_ItensLoc_W Is Nothing Then
					_UsrReceb_ItensLoc_W = TearOff.UsrReceb_ItensLoc
				End If
				Return _UsrReceb_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property DataReceb_ItensLoc() As WhereParameter 
			Get
				If _DataReceb_ItensLoc_W Is Nothing Then
					_DataReceb_ItensLoc_W = TearOff.DataReceb_ItensLoc
				End If
				Return _DataReceb_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property DataCadReceb_ItensLoc() As WhereParameter 
			Get
				If _DataCadReceb_ItensLoc_W Is Nothing Then
					_DataCadReceb_ItensLoc_W = TearOff.DataCadReceb_ItensLoc
				End If
				Return _DataCadReceb_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property ObsReceb_ItensLoc() As WhereParameter 
			Get
				If _ObsReceb_ItensLoc_W Is Nothing Then
					_ObsReceb_ItensLoc_W = TearOff.ObsReceb_ItensLoc
				End If
				Return _ObsReceb_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property ObsDev_ItensLoc() As WhereParameter 
			Get
				If _ObsDev_ItensLoc_W Is Nothing Then
					_ObsDev_ItensLoc_W = TearOff.ObsDev_ItensLoc
				End If
				Return _ObsDev_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property CodRespEq_ItensLoc() As WhereParameter 
			Get
				If _CodRespEq_ItensLoc_W Is Nothing Then
					_CodRespEq_ItensLoc_W = TearOff.CodRespEq_ItensLoc
				End If
				Return _CodRespEq_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property DataRespEq_ItensLoc() As WhereParameter 
			Get
				If _DataRespEq_ItensLoc_W Is Nothing Then
					_DataRespEq_ItensLoc_W = TearOff.DataRespEq_ItensLoc
				End If
				Return _DataRespEq_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property CodLocArm_ItensLoc() As WhereParameter 
			Get
				If _CodLocArm_ItensLoc_W Is Nothing Then
					_CodLocArm_ItensLoc_W = TearOff.CodLocArm_ItensLoc
				End If
				Return _CodLocArm_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property QtdeTempoLoc_ItensLoc() As WhereParameter 
			Get
				If _QtdeTempoLoc_ItensLoc_W Is Nothing Then
					_QtdeTempoLoc_ItensLoc_W = TearOff.QtdeTempoLoc_ItensLoc
				End If
				Return _QtdeTempoLoc_ItensLoc_W
			End Get
		End Property

		''' <summary>
		''' Caches the filter for the PrecoLocImprodutivo_Pat column, whose name lacks the _ItensLoc
		''' suffix in both the property and the column literal.
		''' </summary>
		Public ReadOnly Property PrecoLocImprodutivo_Pat() As WhereParameter 
			Get
				If _PrecoLocImprodutivo_Pat_W Is Nothing Then
					_PrecoLocImprodutivo_Pat_W = TearOff.PrecoLocImprodutivo_Pat
				End If
				Return _PrecoLocImprodutivo_Pat_W
			End Get
		End Property

		Public ReadOnly Property ValorAcresc_ItensLoc() As WhereParameter 
			Get
				If _ValorAcresc_ItensLoc_W Is Nothing Then
					_ValorAcresc_ItensLoc_W = TearOff.ValorAcresc_ItensLoc
				End If
				Return _ValorAcresc_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property ValorDesc_ItensLoc() As WhereParameter 
			Get
				If _ValorDesc_ItensLoc_W Is Nothing Then
					_ValorDesc_ItensLoc_W = TearOff.ValorDesc_ItensLoc
				End If
				Return _ValorDesc_ItensLoc_W
			End Get
		End Property

		''' <summary>
		''' Last cached where property in this file; it follows the same check, create, store and
		''' return steps as the others.
		''' </summary>
		Public ReadOnly Property ValorTotal_ItensLoc() As WhereParameter 
			Get
				If _ValorTotal_ItensLoc_W Is Nothing Then
					_ValorTotal_ItensLoc_W = TearOff.ValorTotal_ItensLoc
				End If
				Return _ValorTotal_ItensLoc_W
			End Get
		End Property

		''' <summary>
		''' Returns the where clause to an empty state. The caches must be cleared as well as the
		''' query: if only the query were flushed, the cached properties would hand back parameters
		''' the query no longer holds, and no new filter would be registered.
		''' </summary>
		Public Sub WhereClauseReset()

			' Clears every cached field, 31 in all, including columns whose cached properties are
			' not in this file, so the next read of any of them registers again.
			_EmpLoc_ItensLoc_W = Nothing
			_ObraLoc_ItensLoc_W = Nothing
			_CodLoc_ItensLoc_W = Nothing
			_NumPat_ItensLoc_W = Nothing
			_CodIns_ItensLoc_W = Nothing
			_NumSolic_ItensLoc_W = Nothing
			_PrecoLoc_ItensLoc_W = Nothing
			_DataIni_ItensLoc_W = Nothing
			_DataFim_ItensLoc_W = Nothing
			_Status_ItensLoc_W = Nothing
			_UsrAlt_ItensLoc_W = Nothing
			_DataAlt_ItensLoc_W = Nothing
			_UsrEntr_ItensLoc_W = Nothing
			_UsrDev_ItensLoc_W = Nothing
			_DataEntr_ItensLoc_W = Nothing
			_DataDev_ItensLoc_W = Nothing
			_Obs_ItensLoc_W = Nothing
			_Anexos_ItensLoc_W = Nothing
			_UsrReceb_ItensLoc_W = Nothing
			_DataReceb_ItensLoc_W = Nothing
			_DataCadReceb_ItensLoc_W = Nothing
			_ObsReceb_ItensLoc_W = Nothing
			_ObsDev_ItensLoc_W = Nothing
			_CodRespEq_ItensLoc_W = Nothing
			_DataRespEq_ItensLoc_W = Nothing
			_CodLocArm_ItensLoc_W = Nothing
			_QtdeTempoLoc_ItensLoc_W = Nothing
			' PrecoLocImprodutivo_Pat is cleared here like the rest, even though its name lacks
			' the _ItensLoc suffix.
			_PrecoLocImprodutivo_Pat_W = Nothing
			_ValorAcresc_ItensLoc_W = Nothing
			_ValorDesc_ItensLoc_W = Nothing
			_ValorTotal_ItensLoc_W = Nothing
			' Flushes the registered where parameters last, after the caches are already empty.
			' After this, reading DataDev_ItensLoc once puts exactly one new DataDev_ItensLoc
			' filter into the query.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
	End Class	


#End Region	

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Keeps the entity that owns the aggregates; no parameter is created here, since TearOff
        ''' and each cached property are built on first read.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Creates the TearOffAggregateParameter once, passing this clause, and reuses it for every
		''' later read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' When _tearOff is Nothing, the tear-off has not been built yet; after the first
				' read it stays set for the life of this clause.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Caches the AggregateParameter that TearOff returns for EmpLoc_ItensLoc, so repeated
		''' reads give back the same instance rather than asking the tear-off again.
		''' </summary>
		Public ReadOnly Property EmpLoc_ItensLoc() As AggregateParameter 
			Get
				' Only the first read, or a read while the field is still Nothing, goes to the
				' tear-off.
				If _EmpLoc_ItensLoc_W Is Nothing Then
					_EmpLoc_ItensLoc_W = TearOff.EmpLoc_ItensLoc
				End If
				Return _EmpLoc_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property ObraLoc_ItensLoc() As AggregateParameter 
			Get
				If _ObraLoc_ItensLoc_W Is Nothing Then
					_ObraLoc_ItensLoc_W = TearOff.ObraLoc_ItensLoc
				End If
				Return _ObraLoc_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property CodLoc_ItensLoc() As AggregateParameter 
			Get
				If _CodLoc_ItensLoc_W Is Nothing Then
					_CodLoc_ItensLoc_W = TearOff.CodLoc_ItensLoc
				End If
				Return _CodLoc_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property NumPat_ItensLoc() As AggregateParameter 
			Get
				If _NumPat_ItensLoc_W Is Nothing Then
					_NumPat_ItensLoc_W = TearOff.NumPat_ItensLoc
				End If
				Return _NumPat_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property CodIns_ItensLoc() As AggregateParameter 
			Get
				If _CodIns_ItensLoc_W Is Nothing Then
					_CodIns_ItensLoc_W = TearOff.CodIns_ItensLoc
				End If
				Return _CodIns_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property NumSolic_ItensLoc() As AggregateParameter 
			Get
				If _NumSolic_ItensLoc_W Is Nothing Then
					_NumSolic_ItensLoc_W = TearOff.NumSolic_ItensLoc
				End If
				Return _NumSolic_ItensLoc_W
			End Get
		End Property

		''' <summary>
		''' Same caching for PrecoLoc_ItensLoc; the instance stays the same for the life of this
		''' clause, because nothing shown clears these aggregate caches.
		''' </summary>
		Public ReadOnly Property PrecoLoc_ItensLoc() As AggregateParameter 
			Get
				If _PrecoLoc_ItensLoc_W Is Nothing Then
					_PrecoLoc_ItensLoc_W = TearOff.PrecoLoc_ItensLoc
				End If
				Return _PrecoLoc_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property DataIni_ItensLoc() As AggregateParameter 
			Get
				If _DataIni_ItensLoc_W Is Nothing Then
					_DataIni_ItensLoc_W = TearOff.DataIni_ItensLoc
				End If
				Return _DataIni_ItensLoc_W
			End Get
		End Property

		Public ReadOnly Property DataFim_ItensLoc() As AggregateParameter 
			Get
				If _DataFim_ItensLoc_W Is Nothing Then
					_DataFim_ItensLoc_W = TearOff.DataFim_ItensLoc
				End If
				Return _DataFim_ItensLoc_W
			End Get
		End Property

		''' <summary>
		''' Last cached aggregate property in this file; it works the same way as EmpLoc_ItensLoc.
		''' </summary>
		Public ReadOnly Property Status_ItensLoc() As AggregateParameter 
			Get
				If _Status_ItensLoc_W Is Nothing Then
					_Status_ItensLoc_W = TearOff.Status_ItensLoc
				End If
				Return _Status_ItensLoc_W
			End Get
		End Property

		''' <summary>
		''' One cache field per column, 31 in all, each starting as Nothing until its property is
		''' first read.
		''' </summary>
		Private _EmpLoc_ItensLoc_W As AggregateParameter = Nothing
		Private _ObraLoc_ItensLoc_W As AggregateParameter = Nothing
		Private _CodLoc_ItensLoc_W As AggregateParameter = Nothing
		Private _NumPat_ItensLoc_W As AggregateParameter = Nothing
		Private _CodIns_ItensLoc_W As AggregateParameter = Nothing
		Private _NumSolic_ItensLoc_W As AggregateParameter = Nothing
		Private _PrecoLoc_ItensLoc_W As AggregateParameter = Nothing
		Private _DataIni_ItensLoc_W As AggregateParameter = Nothing
		Private _DataFim_ItensLoc_W As AggregateParameter = Nothing
		Private _Status_ItensLoc_W As AggregateParameter = Nothing
		Private _UsrAlt_ItensLoc_W As AggregateParameter = Nothing
		Private _DataAlt_ItensLoc_W As AggregateParameter = Nothing
		Private _UsrEntr_ItensLoc_W As AggregateParameter = Nothing
		Private _UsrDev_ItensLoc_W As AggregateParameter = Nothing
		Private _DataEntr_ItensLoc_W As AggregateParameter = Nothing
		Private _DataDev_ItensLoc_W As AggregateParameter = Nothing
		Private _Obs_ItensLoc_W As AggregateParameter = Nothing
		Private _Anexos_ItensLoc_W As AggregateParameter = Nothing
		Private _UsrReceb_ItensLoc_W As AggregateParameter = Nothing
		Private _DataReceb_ItensLoc_W As AggregateParameter = Nothing
		Private _DataCadReceb_ItensLoc_W As AggregateParameter = Nothing
		Private _ObsReceb_ItensLoc_W As AggregateParameter = Nothing
		Private _ObsDev_ItensLoc_W As AggregateParameter = Nothing
		Private _CodRespEq_ItensLoc_W As AggregateParameter = Nothing
		Private _DataRespEq_ItensLoc_W As AggregateParameter = Nothing
		Private _CodLocArm_ItensLoc_W As AggregateParameter = Nothing
		Private _QtdeTempoLoc_ItensLoc_W As AggregateParameter = Nothing
		''' <summary>
		''' Cache field for the PrecoLocImprodutivo_Pat column, named with that column's own _Pat
		''' suffix.
		''' </summary>
		Private _PrecoLocImprodutivo_Pat_W As AggregateParameter = Nothing
		Private _ValorAcresc_ItensLoc_W As AggregateParameter = Nothing
		Private _ValorDesc_ItensLoc_W As AggregateParameter = Nothing
		Private _ValorTotal_ItensLoc_W As AggregateParameter = Nothing

		''' <summary>
		''' Set once by the constructor and never reassigned here.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Holds the tear-off built by the TearOff property, so every cached aggregate property
		''' draws from one tear-off instance.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
    End Class	


#End Region	

End Class
