' Builds query filters and aggregate selectors for the month-calculation entity's columns, each
' bound to a named column and to the matching entry in Parameters. In
' WhereClause.TearOffWhereParameter, each property getter creates an equality WhereParameter and
' registers it at once on the owning entity's Query for its QuerySource, so reading the property
' is what adds the condition. AggregateClause is built around a BusinessEntity and creates one
' TearOffAggregateParameter on first use. Each aggregate property asks that tear-off once and
' caches the result in its own private field. Later reads return the same AggregateParameter
' object, so settings made on it carry over between reads.
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Partial Public MustInherit Class _CalculoMes
	Inherits SqlClientEntity
	
	#Region "Where Clause"
	Partial Public Class WhereClause
	
		#Region "TearOff's"
		Partial Public class TearOffWhereParameter

			''' <summary>
			''' The getter has a side effect. Each read builds a new WhereParameter and adds it to
			''' the entity's query before returning it. Reading CEIObra_CalM twice therefore
			''' registers two separate conditions on the same column. Keep a local reference when
			''' you need to set the value or change the operand, instead of reading the property
			''' again.
			''' </summary>
			Public ReadOnly Property CEIObra_CalM() As WhereParameter
				Get
					' The column name string must match the database column exactly, because the
					' parameter carries it into the generated filter. The Parameters entry
					' supplies the matching parameter definition, and Equal is the comparison used
					' unless the caller changes the returned object.
					Dim where As WhereParameter = New WhereParameter("CEIObra_CalM", Parameters.CEIObra_CalM, WhereParameter.Operand.Equal)
					' The query is reached through the owning clause's entity, so this tear-off
					' has to have been created by a clause that is bound to an entity. The
					' parameter is registered against QuerySource, which ties the condition to the
					' entity's current source.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The caller gets back the same instance that is already in the query. Any
					' change made to it afterwards, such as setting a value, applies to the
					' registered condition.
					Return where
				End Get
			End Property

			''' <summary>
			''' Uses the same register-on-read pattern as CEIObra_CalM. Each access appends another
			''' equality condition on QtdeRemuneracao_CalM.
			''' </summary>
			Public ReadOnly Property QtdeRemuneracao_CalM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeRemuneracao_CalM", Parameters.QtdeRemuneracao_CalM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Creates and registers an equality condition on PorcAliqInss_CalM. The comparison
			''' value is supplied later on the returned object.
			''' </summary>
			Public ReadOnly Property PorcAliqInss_CalM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcAliqInss_CalM", Parameters.PorcAliqInss_CalM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers an equality filter on NumProc_CalM. Reading it again adds a second,
			''' independent condition rather than reusing the first.
			''' </summary>
			Public ReadOnly Property NumProc_CalM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumProc_CalM", Parameters.NumProc_CalM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers an equality condition on LancManual_CalM through the owning entity's
			''' query.
			''' </summary>
			Public ReadOnly Property LancManual_CalM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("LancManual_CalM", Parameters.LancManual_CalM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' EmpresaProc_CalM and ObraProc_CalM are separate properties. Filtering on both needs
			''' two reads, one per property, and that adds two conditions.
			''' </summary>
			Public ReadOnly Property EmpresaProc_CalM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EmpresaProc_CalM", Parameters.EmpresaProc_CalM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc_CalM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ObraProc_CalM", Parameters.ObraProc_CalM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers an equality condition on DataPgto_CalM. The value must be assigned to the
			''' returned parameter, since the getter itself sets none.
			''' </summary>
			Public ReadOnly Property DataPgto_CalM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataPgto_CalM", Parameters.DataPgto_CalM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same register-and-return pattern as the other where properties. Here the condition
			''' is on ValorProvRemuneracao_CalM.
			''' </summary>
			Public ReadOnly Property ValorProvRemuneracao_CalM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorProvRemuneracao_CalM", Parameters.ValorProvRemuneracao_CalM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorDescRemuneracao_CalM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorDescRemuneracao_CalM", Parameters.ValorDescRemuneracao_CalM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorFgtsD_CalM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorFgtsD_CalM", Parameters.ValorFgtsD_CalM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers an equality condition on CAP_CalM against the entity's QuerySource.
			''' </summary>
			Public ReadOnly Property CAP_CalM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CAP_CalM", Parameters.CAP_CalM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPrevistaPgto_CalM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataPrevistaPgto_CalM", Parameters.DataPrevistaPgto_CalM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValSalBase_CalM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValSalBase_CalM", Parameters.ValSalBase_CalM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CodCargo_CalM and CodDep_CalM each add their own condition on read. Read each once
			''' per filter you intend to build.
			''' </summary>
			Public ReadOnly Property CodCargo_CalM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodCargo_CalM", Parameters.CodCargo_CalM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodDep_CalM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodDep_CalM", Parameters.CodDep_CalM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers an equality filter on Reintegrado_CalM.
			''' </summary>
			Public ReadOnly Property Reintegrado_CalM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Reintegrado_CalM", Parameters.Reintegrado_CalM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers an equality condition on BaseBrutaIRRF_CalM. The column name passed here
			''' also appears in BaseBrutaIRRFDifFerias_CalM below, so edit each string on its own.
			''' </summary>
			Public ReadOnly Property BaseBrutaIRRF_CalM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("BaseBrutaIRRF_CalM", Parameters.BaseBrutaIRRF_CalM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlrDedIRRFPensao_CalM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlrDedIRRFPensao_CalM", Parameters.VlrDedIRRFPensao_CalM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers an equality condition on IndicaCalculoIRRF_CalM through the same entity
			''' query.
			''' </summary>
			Public ReadOnly Property IndicaCalculoIRRF_CalM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("IndicaCalculoIRRF_CalM", Parameters.IndicaCalculoIRRF_CalM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BaseBrutaIRRFDifFerias_CalM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("BaseBrutaIRRFDifFerias_CalM", Parameters.BaseBrutaIRRFDifFerias_CalM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Last where property in this class. Like the others, it registers its condition on
			''' every read and returns the registered instance.
			''' </summary>
			Public ReadOnly Property VlrDedIRRFPensaoDifFerias_CalM() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlrDedIRRFPensaoDifFerias_CalM", Parameters.VlrDedIRRFPensaoDifFerias_CalM, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

		End Class
		#End Region	
	End Class
	#End Region	

	#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Partial Public Class AggregateClause

		''' <summary>
		''' The entity is stored so the tear-off created later can reach the entity through this
		''' clause.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' Creates the tear-off lazily, on first access, and reuses it afterwards. All aggregate
		''' properties below go through this property, so they share one tear-off per clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off receives this clause rather than the entity, so the tear-off
					' reaches the entity through the clause.
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Caches the aggregate parameter per clause. On the first read, _NumCapRH_CalM_W is
		''' Nothing, so it is filled from TearOff.NumCapRH_CalM. On the second read, the field is no
		''' longer Nothing and the same object comes back without touching the tear-off again.
		''' </summary>
		Public ReadOnly Property NumCapRH_CalM() As AggregateParameter
			Get
				' Only a Nothing field triggers a call to the tear-off. After that, the cached
				' object is kept for the life of the clause.
				If _NumCapRH_CalM_W Is Nothing Then
					_NumCapRH_CalM_W = TearOff.NumCapRH_CalM
				End If
				Return _NumCapRH_CalM_W
			End Get
		End Property

		''' <summary>
		''' Lazy cache for DataFolha_CalM. Settings made on the returned object persist, because
		''' every later read returns that same instance.
		''' </summary>
		Public ReadOnly Property DataFolha_CalM() As AggregateParameter
			Get
				If _DataFolha_CalM_W Is Nothing Then
					_DataFolha_CalM_W = TearOff.DataFolha_CalM
				End If
				Return _DataFolha_CalM_W
			End Get
		End Property

		Public ReadOnly Property NumFunc_CalM() As AggregateParameter
			Get
				If _NumFunc_CalM_W Is Nothing Then
					_NumFunc_CalM_W = TearOff.NumFunc_CalM
				End If
				Return _NumFunc_CalM_W
			End Get
		End Property

		''' <summary>
		''' Same lazy-cache pattern: the first read fills _QtdeHora_CalM_W from the tear-off, and
		''' later reads return that stored object.
		''' </summary>
		Public ReadOnly Property QtdeHora_CalM() As AggregateParameter
			Get
				If _QtdeHora_CalM_W Is Nothing Then
					_QtdeHora_CalM_W = TearOff.QtdeHora_CalM
				End If
				Return _QtdeHora_CalM_W
			End Get
		End Property

		Public ReadOnly Property ValorProvento_CalM() As AggregateParameter
			Get
				If _ValorProvento_CalM_W Is Nothing Then
					_ValorProvento_CalM_W = TearOff.ValorProvento_CalM
				End If
				Return _ValorProvento_CalM_W
			End Get
		End Property

		Public ReadOnly Property ValorDesconto_CalM() As AggregateParameter
			Get
				If _ValorDesconto_CalM_W Is Nothing Then
					_ValorDesconto_CalM_W = TearOff.ValorDesconto_CalM
				End If
				Return _ValorDesconto_CalM_W
			End Get
		End Property

		''' <summary>
		''' Returns the cached aggregate for ValorLiquido_CalM, filled on first access from the
		''' tear-off's property of the same name.
		''' </summary>
		Public ReadOnly Property ValorLiquido_CalM() As AggregateParameter
			Get
				If _ValorLiquido_CalM_W Is Nothing Then
					_ValorLiquido_CalM_W = TearOff.ValorLiquido_CalM
				End If
				Return _ValorLiquido_CalM_W
			End Get
		End Property

		Public ReadOnly Property ValorFgts_CalM() As AggregateParameter
			Get
				If _ValorFgts_CalM_W Is Nothing Then
					_ValorFgts_CalM_W = TearOff.ValorFgts_CalM
				End If
				Return _ValorFgts_CalM_W
			End Get
		End Property

		Public ReadOnly Property ValorTribFgts_CalM() As AggregateParameter
			Get
				If _ValorTribFgts_CalM_W Is Nothing Then
					_ValorTribFgts_CalM_W = TearOff.ValorTribFgts_CalM
				End If
				Return _ValorTribFgts_CalM_W
			End Get
		End Property

		''' <summary>
		''' The ValorTrib* properties each keep a separate cache field. ValorTribInss_CalM,
		''' ValorTribInssF_CalM and ValorTribInssD_CalM never share an object.
		''' </summary>
		Public ReadOnly Property ValorTribInss_CalM() As AggregateParameter
			Get
				If _ValorTribInss_CalM_W Is Nothing Then
					_ValorTribInss_CalM_W = TearOff.ValorTribInss_CalM
				End If
				Return _ValorTribInss_CalM_W
			End Get
		End Property

		Public ReadOnly Property ValorTribIrrf_CalM() As AggregateParameter
			Get
				If _ValorTribIrrf_CalM_W Is Nothing Then
					_ValorTribIrrf_CalM_W = TearOff.ValorTribIrrf_CalM
				End If
				Return _ValorTribIrrf_CalM_W
			End Get
		End Property

		Public ReadOnly Property ValorTribIrrfF_CalM() As AggregateParameter
			Get
				If _ValorTribIrrfF_CalM_W Is Nothing Then
					_ValorTribIrrfF_CalM_W = TearOff.ValorTribIrrfF_CalM
				End If
				Return _ValorTribIrrfF_CalM_W
			End Get
		End Property

		Public ReadOnly Property ValorTribInssF_CalM() As AggregateParameter
			Get
				If _ValorTribInssF_CalM_W Is Nothing Then
					_ValorTribInssF_CalM_W = TearOff.ValorTribInssF_CalM
				End If
				Return _ValorTribInssF_CalM_W
			End Get
		End Property

		Public ReadOnly Property ValorTribInssD_CalM() As AggregateParameter
			Get
				If _ValorTribInssD_CalM_W Is Nothing Then
					_ValorTribInssD_CalM_W = TearOff.ValorTribInssD_CalM
				End If
				Return _ValorTribInssD_CalM_W
			End Get
		End Property

		Public ReadOnly Property ValorTribIrrfD_CalM() As AggregateParameter
			Get
				If _ValorTribIrrfD_CalM_W Is Nothing Then
					_ValorTribIrrfD_CalM_W = TearOff.ValorTribIrrfD_CalM
				End If
				Return _ValorTribIrrfD_CalM_W
			End Get
		End Property

		Public ReadOnly Property ValorTribFgtsD_CalM() As AggregateParameter
			Get
				If _ValorTribFgtsD_CalM_W Is Nothing Then
					_ValorTribFgtsD_CalM_W = TearOff.ValorTribFgtsD_CalM
				End If
				Return _ValorTribFgtsD_CalM_W
			End Get
		End Property

		''' <summary>
		''' Lazily caches the aggregate for CodSitF_CalM, requesting it from the tear-off only while
		''' the field is Nothing.
		''' </summary>
		Public ReadOnly Property CodSitF_CalM() As AggregateParameter
			Get
				If _CodSitF_CalM_W Is Nothing Then
					_CodSitF_CalM_W = TearOff.CodSitF_CalM
				End If
				Return _CodSitF_CalM_W
			End Get
		End Property

		Public ReadOnly Property NumCotaSalFam_CalM() As AggregateParameter
			Get
				If _NumCotaSalFam_CalM_W Is Nothing Then
					_NumCotaSalFam_CalM_W = TearOff.NumCotaSalFam_CalM
				End If
				Return _NumCotaSalFam_CalM_W
			End Get
		End Property

		Public ReadOnly Property NumFalta_CalM() As AggregateParameter
			Get
				If _NumFalta_CalM_W Is Nothing Then
					_NumFalta_CalM_W = TearOff.NumFalta_CalM
				End If
				Return _NumFalta_CalM_W
			End Get
		End Property

		Public ReadOnly Property PorcAliqIrrf_CalM() As AggregateParameter
			Get
				If _PorcAliqIrrf_CalM_W Is Nothing Then
					_PorcAliqIrrf_CalM_W = TearOff.PorcAliqIrrf_CalM
				End If
				Return _PorcAliqIrrf_CalM_W
			End Get
		End Property

		''' <summary>
		''' Same lazy-cache pattern as the other aggregate properties, applied here to
		''' ValorDepIrrf_CalM.
		''' </summary>
		Public ReadOnly Property ValorDepIrrf_CalM() As AggregateParameter
			Get
				If _ValorDepIrrf_CalM_W Is Nothing Then
					_ValorDepIrrf_CalM_W = TearOff.ValorDepIrrf_CalM
				End If
				Return _ValorDepIrrf_CalM_W
			End Get
		End Property

		Public ReadOnly Property ValorDespMedIrrf_CalM() As AggregateParameter
			Get
				If _ValorDespMedIrrf_CalM_W Is Nothing Then
					_ValorDespMedIrrf_CalM_W = TearOff.ValorDespMedIrrf_CalM
				End If
				Return _ValorDespMedIrrf_CalM_W
			End Get
		End Property

		Public ReadOnly Property QtdeHExtra_CalM() As AggregateParameter
			Get
				If _QtdeHExtra_CalM_W Is Nothing Then
					_QtdeHExtra_CalM_W = TearOff.QtdeHExtra_CalM
				End If
				Return _QtdeHExtra_CalM_W
			End Get
		End Property

		Public ReadOnly Property ValorRemuneracao_CalM() As AggregateParameter
			Get
				If _ValorRemuneracao_CalM_W Is Nothing Then
					_ValorRemuneracao_CalM_W = TearOff.ValorRemuneracao_CalM
				End If
				Return _ValorRemuneracao_CalM_W
			End Get
		End Property

		''' <summary>
		''' UsrCad_CalM and DataCad_CalM are cached like every other column. The tear-off is asked
		''' at most once per clause for each.
		''' </summary>
		Public ReadOnly Property UsrCad_CalM() As AggregateParameter
			Get
				If _UsrCad_CalM_W Is Nothing Then
					_UsrCad_CalM_W = TearOff.UsrCad_CalM
				End If
				Return _UsrCad_CalM_W
			End Get
		End Property

		Public ReadOnly Property DataCad_CalM() As AggregateParameter
			Get
				If _DataCad_CalM_W Is Nothing Then
					_DataCad_CalM_W = TearOff.DataCad_CalM
				End If
				Return _DataCad_CalM_W
			End Get
		End Property

		Public ReadOnly Property Empresa_CalM() As AggregateParameter
			Get
				If _Empresa_CalM_W Is Nothing Then
					_Empresa_CalM_W = TearOff.Empresa_CalM
				End If
				Return _Empresa_CalM_W
			End Get
		End Property

		Public ReadOnly Property Obra_CalM() As AggregateParameter
			Get
				If _Obra_CalM_W Is Nothing Then
					_Obra_CalM_W = TearOff.Obra_CalM
				End If
				Return _Obra_CalM_W
			End Get
		End Property

		Public ReadOnly Property ValorBruto_CalM() As AggregateParameter
			Get
				If _ValorBruto_CalM_W Is Nothing Then
					_ValorBruto_CalM_W = TearOff.ValorBruto_CalM
				End If
				Return _ValorBruto_CalM_W
			End Get
		End Property

		''' <summary>
		''' Unlike the where property of the same name, this getter does not build a new parameter
		''' on each read. It returns the cached one after the first access.
		''' </summary>
		Public ReadOnly Property CEIObra_CalM() As AggregateParameter
			Get
				If _CEIObra_CalM_W Is Nothing Then
					_CEIObra_CalM_W = TearOff.CEIObra_CalM
				End If
				Return _CEIObra_CalM_W
			End Get
		End Property

		Public ReadOnly Property QtdeRemuneracao_CalM() As AggregateParameter
			Get
				If _QtdeRemuneracao_CalM_W Is Nothing Then
					_QtdeRemuneracao_CalM_W = TearOff.QtdeRemuneracao_CalM
				End If
				Return _QtdeRemuneracao_CalM_W
			End Get
		End Property

		Public ReadOnly Property PorcAliqInss_CalM() As AggregateParameter
			Get
				If _PorcAliqInss_CalM_W Is Nothing Then
					_PorcAliqInss_CalM_W = TearOff.PorcAliqInss_CalM
				End If
				Return _PorcAliqInss_CalM_W
			End Get
		End Property

		''' <summary>
		''' Caches the NumProc_CalM aggregate, filled from the tear-off on first read.
		''' </summary>
		Public ReadOnly Property NumProc_CalM() As AggregateParameter
			Get
				If _NumProc_CalM_W Is Nothing Then
					_NumProc_CalM_W = TearOff.NumProc_CalM
				End If
				Return _NumProc_CalM_W
			End Get
		End Property

		Public ReadOnly Property LancManual_CalM() As AggregateParameter
			Get
				If _LancManual_CalM_W Is Nothing Then
					_LancManual_CalM_W = TearOff.LancManual_CalM
				End If
				Return _LancManual_CalM_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_CalM() As AggregateParameter
			Get
				If _EmpresaProc_CalM_W Is Nothing Then
					_EmpresaProc_CalM_W = TearOff.EmpresaProc_CalM
				End If
				Return _EmpresaProc_CalM_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_CalM() As AggregateParameter
			Get
				If _ObraProc_CalM_W Is Nothing Then
					_ObraProc_CalM_W = TearOff.ObraProc_CalM
				End If
				Return _ObraProc_CalM_W
			End Get
		End Property

		''' <summary>
		''' Lazily fills _DataPgto_CalM_W from the tear-off and returns the same instance on each
		''' later read.
		''' </summary>
		Public ReadOnly Property DataPgto_CalM() As AggregateParameter
			Get
				If _DataPgto_CalM_W Is Nothing Then
					_DataPgto_CalM_W = TearOff.DataPgto_CalM
				End If
				Return _DataPgto_CalM_W
			End Get
		End Property

		Public ReadOnly Property ValorProvRemuneracao_CalM() As AggregateParameter
			Get
				If _ValorProvRemuneracao_CalM_W Is Nothing Then
					_ValorProvRemuneracao_CalM_W = TearOff.ValorProvRemuneracao_CalM
				End If
				Return _ValorProvRemuneracao_CalM_W
			End Get
		End Property

		Public ReadOnly Property ValorDescRemuneracao_CalM() As AggregateParameter
			Get
				If _ValorDescRemuneracao_CalM_W Is Nothing Then
					_ValorDescRemuneracao_CalM_W = TearOff.ValorDescRemuneracao_CalM
				End If
				Return _ValorDescRemuneracao_CalM_W
			End Get
		End Property

		Public ReadOnly Property ValorFgtsD_CalM() As AggregateParameter
			Get
				If _ValorFgtsD_CalM_W Is Nothing Then
					_ValorFgtsD_CalM_W = TearOff.ValorFgtsD_CalM
				End If
				Return _ValorFgtsD_CalM_W
			End Get
		End Property

		''' <summary>
		''' Last aggregate property here. It caches TearOff.CAP_CalM on first access.
		''' </summary>
		Public ReadOnly Property CAP_CalM() As AggregateParameter
			Get
				If _CAP_CalM_W Is Nothing Then
					_CAP_CalM_W = TearOff.CAP_CalM
				End If
				Return _CAP_CalM_W
			End Get
		End Property

		''' <summary>
		''' Each field below holds the cached aggregate parameter for one column. A field stays
		''' Nothing until its property is first read.
		''' </summary>
		Private _NumCapRH_CalM_W As AggregateParameter = Nothing
		Private _DataFolha_CalM_W As AggregateParameter = Nothing
		Private _NumFunc_CalM_W As AggregateParameter = Nothing
		Private _QtdeHora_CalM_W As AggregateParameter = Nothing
		Private _ValorProvento_CalM_W As AggregateParameter = Nothing
		Private _ValorDesconto_CalM_W As AggregateParameter = Nothing
		Private _ValorLiquido_CalM_W As AggregateParameter = Nothing
		Private _ValorFgts_CalM_W As AggregateParameter = Nothing
		Private _ValorTribFgts_CalM_W As AggregateParameter = Nothing
		Private _ValorTribInss_CalM_W As AggregateParameter = Nothing
		Private _ValorTribIrrf_CalM_W As AggregateParameter = Nothing
		Private _ValorTribIrrfF_CalM_W As AggregateParameter = Nothing
		Private _ValorTribInssF_CalM_W As AggregateParameter = Nothing
		Private _ValorTribInssD_CalM_W As AggregateParameter = Nothing
		Private _ValorTribIrrfD_CalM_W As AggregateParameter = Nothing
		Private _ValorTribFgtsD_CalM_W As AggregateParameter = Nothing
		Private _CodSitF_CalM_W As AggregateParameter = Nothing
		Private _NumCotaSalFam_CalM_W As AggregateParameter = Nothing
		Private _NumFalta_CalM_W As AggregateParameter = Nothing
		Private _PorcAliqIrrf_CalM_W As AggregateParameter = Nothing
		Private _ValorDepIrrf_CalM_W As AggregateParameter = Nothing
		Private _ValorDespMedIrrf_CalM_W As AggregateParameter = Nothing
		Private _QtdeHExtra_CalM_W As AggregateParameter = Nothing
		Private _ValorRemuneracao_CalM_W As AggregateParameter = Nothing
		Private _UsrCad_CalM_W As AggregateParameter = Nothing
		Private _DataCad_CalM_W As AggregateParameter = Nothing
		Private _Empresa_CalM_W As AggregateParameter = Nothing
		Private _Obra_CalM_W As AggregateParameter = Nothing
		Private _ValorBruto_CalM_W As AggregateParameter = Nothing
		Private _CEIObra_CalM_W As AggregateParameter = Nothing
		Private _QtdeRemuneracao_CalM_W As AggregateParameter = Nothing
		Private _PorcAliqInss_CalM_W As AggregateParameter = Nothing
		Private _NumProc_CalM_W As AggregateParameter = Nothing
		Private _LancManual_CalM_W As AggregateParameter = Nothing
		Private _EmpresaProc_CalM_W As AggregateParameter = Nothing
		Private _ObraProc_CalM_W As AggregateParameter = Nothing
		Private _DataPgto_CalM_W As AggregateParameter = Nothing
		Private _ValorProvRemuneracao_CalM_W As AggregateParameter = Nothing
		Private _ValorDescRemuneracao_CalM_W As AggregateParameter = Nothing
		Private _ValorFgtsD_CalM_W As AggregateParameter = Nothing
		Private _CAP_CalM_W As AggregateParameter = Nothing
		''' <summary>
		''' These cache fields follow the same Nothing-until-filled rule as the ones above.
		''' </summary>
		Private _DataPrevistaPgto_CalM_W As AggregateParameter = Nothing
		Private _ValSalBase_CalM_W As AggregateParameter = Nothing
		Private _CodCargo_CalM_W As AggregateParameter = Nothing
		Private _CodDep_CalM_W As AggregateParameter = Nothing
		Private _Reintegrado_CalM_W As AggregateParameter = Nothing
		Private _BaseBrutaIRRF_CalM_W As AggregateParameter = Nothing
		Private _VlrDedIRRFPensao_CalM_W As AggregateParameter = Nothing
		Private _IndicaCalculoIRRF_CalM_W As AggregateParameter = Nothing
		Private _BaseBrutaIRRFDifFerias_CalM_W As AggregateParameter = Nothing
		Private _VlrDedIRRFPensaoDifFerias_CalM_W As AggregateParameter = Nothing
		''' <summary>
		''' Assigned only by the constructor. The tear-off reaches this entity through the clause.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Stays Nothing until TearOff is first read, then holds the single tear-off shared by all
		''' aggregate properties of this clause.
		''' </summary>
		Private _tearOff as TearOffAggregateParameter

	End Class	
	#End Region	

End Class
