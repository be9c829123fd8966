' Builds aggregate parameters, one per column, on the query of an entity derived from
' SqlClientEntity, and clears them again. A TearOffAggregateParameter is created from an
' AggregateClause and keeps only that clause. Each read of one of its properties creates an
' AggregateParameter from a quoted column name and the matching Parameters member, then hands it
' to the query reached through the clause's _entity field. That query is the only state the two
' nested classes share. AggregateClauseReset returns the clause to an empty state by setting its
' per-column _W fields to Nothing and flushing the query's aggregate parameters. The clause, its
' entity and that entity's query must all be reachable before any property is read.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _CapacitacaoRH
	Inherits SqlClientEntity

#Region "Aggregate Clause"
    Partial Public Class AggregateClause

		''' <summary>
		''' Returns the aggregate clause to its empty state. It clears every per-column field and
		''' then drops every aggregate parameter already registered on the entity's query. Call it
		''' before building a new aggregate query on the same entity. Otherwise parameters added by
		''' earlier reads of the tear-off properties stay in the query and are combined with the new
		''' ones.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Each field is only set to Nothing here, so the reset never throws on a field that was
		' never assigned. The list also names columns that have no property in
		' TearOffAggregateParameter, so clearing the fields and flushing the query are separate
		' concerns.
		_Num_CapRH_W = nothing
		' Each assignment is independent of the others, so their order has no effect. The fields
		' from _Num_CapRH_W through _NomeAbrev_CapRh_W follow the same column order as the
		' properties of TearOffAggregateParameter. A field left out of this list keeps whatever
		' value it held before the reset, while the flush at the end still empties the query. For
		' that column the field and the query would then disagree.
		_CodPes_CapRH_W = nothing
		_DtAdimissao_CapRH_W = nothing
		_DtDemissao_CapRH_W = nothing
		_MotivoDemi_CapRH_W = nothing
		_Curr_CapRH_W = nothing
		_Anexos_CapRH_W = nothing
		_PorcAdiant_CapRH_W = nothing
		_Adiant_CapRH_W = nothing
		_Empresa_CapRH_W = nothing
		_Obra_CapRH_W = nothing
		_CodSitR_CapRH_W = nothing
		_CodCTrab_CapRH_W = nothing
		_CodSitF_CapRH_W = nothing
		' From this field on, most names end in _CapRh instead of _CapRH. Visual Basic matches
		' identifiers without regard to case, so each assignment reaches its declared field
		' whatever casing the declaration uses. Two fields whose names differed only in case could
		' not both be declared in the same class.
		_CodPesSind_CapRh_W = nothing
		_CodRes_CapRh_W = nothing
		_CodVinc_CapRh_W = nothing
		_CodMov_CapRh_W = nothing
		_CodCargo_CapRh_W = nothing
		_NumFunc_CapRh_W = nothing
		_MatFunc_CapRh_W = nothing
		_PisPasep_CapRh_W = nothing
		_SerieCT_CapRh_W = nothing
		_NacaoCT_CapRh_W = nothing
		_UfCt_CapRh_W = nothing
		_ContSindical_CapRh_W = nothing
		_ContSindicalMes_CapRh_W = nothing
		_ContInss_CapRh_W = nothing
		_OptFGTS_CapRh_W = nothing
		_DataOpcFgts_CapRh_W = nothing
		_DataRetFgts_CapRh_W = nothing
		_TipoSal_CapRh_W = nothing
		_HoraTrab_CapRh_W = nothing
		_DataRescisao_CapRh_W = nothing
		_AdicAdiant_CapRh_W = nothing
		_FeriasVenc_CapRh_W = nothing
		_DepIrrf_CapRh_W = nothing
		_DepSalFam_CapRh_W = nothing
		_HoraTrabSem_CapRh_W = nothing
		' _BaseInss_Caprh_W uses a third casing. Like the others, the assignment binds to the
		' declared field regardless of case.
		_BaseInss_Caprh_W = nothing
		_RecInss_CapRh_W = nothing
		_BaseIrrf_CapRh_W = nothing
		_RecIrrf_CapRh_W = nothing
		_VerbaFixa_CapRh_W = nothing
		_Dependente_CapRh_W = nothing
		_ArredAnt_CapRh_W = nothing
		_NumCartao_CapRh_W = nothing
		_PorcAlim_CapRh_W = nothing
		_CartaoPonto_CapRh_W = nothing
		_ValFgtsAc_CapRh_W = nothing
		_TxConvencao_CapRh_W = nothing
		_ValDecTercAc_CapRh_W = nothing
		_ValSaldoDev_CapRh_W = nothing
		_QtdeFerias_CapRh_W = nothing
		_NumCracha_CapRh_W = nothing
		_DataFerias_CapRh_W = nothing
		_ValeRef_CapRh_W = nothing
		_DataRetLic_CapRh_W = nothing
		_SegVida_CapRh_W = nothing
		_ValeTransp_CapRh_W = nothing
		_LivroReg_CapRh_W = nothing
		_FolhaReg_CapRh_W = nothing
		_CartTrab_CapRh_W = nothing
		_DataAfastCorr_CapRh_W = nothing
		_DvSerieCt_CapRh_W = nothing
		_NomeAbrev_CapRh_W = nothing
		' The tear-off class below ends with NomeAbrev_CapRh, so TearOffAggregateParameter has no
		' property for this column or for any column cleared after it. For these columns a reset
		' only clears the field. No property of that class can have added them to the query.
		_MatInss_CapRh_W = nothing
		_Substituicao_CapRh_W = nothing
		_NumHor_CapRH_W = nothing
		_Foto_CapRH_W = nothing
		_AtInat_CapRH_W = nothing
		_Funcionario_CapRH_W = nothing
		_DiasContratoExp_CapRH_W = nothing
		_DiasContratoExpProrr_CapRH_W = nothing
		_Estagiario_CapRH_W = nothing
		_ContConfederativa_CapRh_W = nothing
		_ContAssociativa_CapRh_W = nothing
		_PorcAlimFGTSRes_CapRh_W = nothing
		_TipoContrato_CapRh_W = nothing
		_CodDep_CapRh_W = nothing
		_CodMovRes_CapRH_W = nothing
		_DataAlt_CapRh_W = nothing
		_UsrAlt_CapRh_W = nothing
		_EmpresaProc_CapRh_W = nothing
		_ObraProc_CapRh_W = nothing
		_TipoEmissao_CapRH_W = nothing
		_DataEmissaoCT_CapRH_W = nothing
		_OcorrenciaSefip_CapRH_W = nothing
		_MotivoEstabilidade_CapRh_W = nothing
		_DataTermEstab_CapRh_W = nothing
		_NumEndBeneficio_CapRh_W = nothing
		_MatriculaBeneficio_CapRh_W = nothing
		_RegimeJornada_CapRh_W = nothing
		_NumHorTr_CapRh_W = nothing
		_FeriasColetivas_CapRh_W = nothing
		_EmpAdmissao_CapRH_W = nothing
		_ObraAdmissao_CapRH_W = nothing
		_BancoHora_CapRh_W = nothing
		_ContabilizaPagadora_CapRh_W = nothing
		' Example: after Num_CapRH is read twice and Obra_CapRH once through a tear-off on this
		' clause, the query holds three aggregate parameters. When this method returns it holds
		' none, and a single later read of Obra_CapRH leaves exactly one. The reset does not touch
		' the _clause field of any tear-off, so tear-offs built before the reset stay usable
		' afterwards.
		_IndicaCalculoIRRF_CapRh_W = nothing

		' This step is needed in addition to clearing the fields. The tear-off getters register
		' each parameter straight on the query, not in these fields, so clearing the fields alone
		' would leave those parameters in place. The flush runs last, so the query is emptied even
		' when no field held anything.
		Me._entity.Query.FlushAggregateParameters()

		End Sub
	
#Region "Aggregate Parameters"
		
#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public class TearOffAggregateParameter

			''' <summary>
			''' The clause passed in is only stored; nothing checks it for Nothing. With a Nothing
			''' clause, construction succeeds and the first property read fails with a
			''' NullReferenceException when it reaches the entity's query.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				' AggregateClause is a class, so only the reference is kept. The tear-off works
				' through the same clause, entity and query as any other code holding that clause.
				' A reset through the clause after this constructor runs therefore also clears the
				' parameters this tear-off added, and later reads append to the same query.
				Me._clause = clause
			End Sub

			''' <summary>
			''' Every property below has a side effect: each Get builds a new AggregateParameter for
			''' one column and appends it to the entity's query. Reading the same property twice
			''' registers two parameters for that column, not one. Any code path that merely
			''' inspects a property, such as logging or a watch window evaluating the getter, also
			''' changes the query. Keep one read per intended parameter, and use
			''' AggregateClauseReset to start over.
			''' </summary>
			Public ReadOnly Property Num_CapRH() As AggregateParameter
				Get
					' The quoted column name and the Parameters member must name the same column.
					' The string is passed as written, while the member reference is resolved by
					' the compiler, so a typo in the string is not caught at compile time.
					Dim where As AggregateParameter = New AggregateParameter("Num_CapRH", Parameters.Num_CapRH)
					' Registration happens before the parameter is returned. The query therefore
					' holds this object even if the caller discards the result.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The same instance that was registered is returned, so settings the caller
					' applies to it afterwards are seen by the query.
					Return where
				End Get
			End Property

			''' <summary>
			''' Every property from here to the end follows the Num_CapRH pattern. Each differs only
			''' in the quoted column name and the Parameters member it passes, and the notes on
			''' Num_CapRH about side effects and the shared instance apply to each of them.
			''' </summary>
			Public ReadOnly Property CodPes_CapRH() As AggregateParameter
				Get
					' Trace: reading CodPes_CapRH, then Num_CapRH, then CodPes_CapRH again
					' registers three parameters in that order, two of them for this column. The
					' getter never looks at what the query already holds before it adds.
					Dim where As AggregateParameter = New AggregateParameter("CodPes_CapRH", Parameters.CodPes_CapRH)
					' If the clause is set but its _entity, or that entity's Query, is Nothing,
					' this line throws after the parameter above has been created. The new object
					' is then neither registered nor returned, and nothing is added for this read.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtAdimissao_CapRH() As AggregateParameter
				Get
					' The property name, the quoted string and the Parameters member are tied
					' together only by being spelled alike. Renaming the property does not change
					' the string or the member, and a changed member name is caught by the
					' compiler while a changed string is not.
					Dim where As AggregateParameter = New AggregateParameter("DtAdimissao_CapRH", Parameters.DtAdimissao_CapRH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtDemissao_CapRH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DtDemissao_CapRH", Parameters.DtDemissao_CapRH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MotivoDemi_CapRH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("MotivoDemi_CapRH", Parameters.MotivoDemi_CapRH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Curr_CapRH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Curr_CapRH", Parameters.Curr_CapRH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_CapRH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Anexos_CapRH", Parameters.Anexos_CapRH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcAdiant_CapRH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PorcAdiant_CapRH", Parameters.PorcAdiant_CapRH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Adiant_CapRH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Adiant_CapRH", Parameters.Adiant_CapRH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_CapRH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Empresa_CapRH", Parameters.Empresa_CapRH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The getter ignores the clause's _W fields. A value held in _Obra_CapRH_W neither
			''' prevents nor alters the parameter registered here.
			''' </summary>
			Public ReadOnly Property Obra_CapRH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Obra_CapRH", Parameters.Obra_CapRH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodSitR_CapRH() As AggregateParameter
				Get
					' Nothing in these getters synchronizes access to the query. When two threads
					' read properties on tear-offs that share one clause, both append to the same
					' query in whatever order their calls happen to run.
					Dim where As AggregateParameter = New AggregateParameter("CodSitR_CapRH", Parameters.CodSitR_CapRH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCTrab_CapRH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodCTrab_CapRH", Parameters.CodCTrab_CapRH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodSitF_CapRH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodSitF_CapRH", Parameters.CodSitF_CapRH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' From here on, the names switch from the "_CapRH" suffix to "_CapRh". Visual Basic
			''' identifiers ignore case, so Parameters.CodPesSind_CapRh resolves either way. The
			''' quoted string, however, keeps the casing shown.
			''' </summary>
			Public ReadOnly Property CodPesSind_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodPesSind_CapRh", Parameters.CodPesSind_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodRes_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodRes_CapRh", Parameters.CodRes_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodVinc_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodVinc_CapRh", Parameters.CodVinc_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodMov_CapRh() As AggregateParameter
				Get
					' Example: if two tear-offs are built on the same clause and each reads
					' CodMov_CapRh once, the query ends up with two parameters for this column.
					' Building a second tear-off does not start a separate query.
					Dim where As AggregateParameter = New AggregateParameter("CodMov_CapRh", Parameters.CodMov_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCargo_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodCargo_CapRh", Parameters.CodCargo_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumFunc_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumFunc_CapRh", Parameters.NumFunc_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MatFunc_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("MatFunc_CapRh", Parameters.MatFunc_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PisPasep_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PisPasep_CapRh", Parameters.PisPasep_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SerieCT_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("SerieCT_CapRh", Parameters.SerieCT_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NacaoCT_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NacaoCT_CapRh", Parameters.NacaoCT_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UfCt_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UfCt_CapRh", Parameters.UfCt_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContSindical_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ContSindical_CapRh", Parameters.ContSindical_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContSindicalMes_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ContSindicalMes_CapRh", Parameters.ContSindicalMes_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContInss_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ContInss_CapRh", Parameters.ContInss_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OptFGTS_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("OptFGTS_CapRh", Parameters.OptFGTS_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataOpcFgts_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataOpcFgts_CapRh", Parameters.DataOpcFgts_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRetFgts_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataRetFgts_CapRh", Parameters.DataRetFgts_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoSal_CapRh() As AggregateParameter
				Get
					' Visual Basic does not accept a bare property read as a statement. A caller
					' therefore registers a column by assigning the result or by using it in an
					' expression, and either form performs the registration.
					Dim where As AggregateParameter = New AggregateParameter("TipoSal_CapRh", Parameters.TipoSal_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HoraTrab_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("HoraTrab_CapRh", Parameters.HoraTrab_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRescisao_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataRescisao_CapRh", Parameters.DataRescisao_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AdicAdiant_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AdicAdiant_CapRh", Parameters.AdicAdiant_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FeriasVenc_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("FeriasVenc_CapRh", Parameters.FeriasVenc_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DepIrrf_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DepIrrf_CapRh", Parameters.DepIrrf_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DepSalFam_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DepSalFam_CapRh", Parameters.DepSalFam_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HoraTrabSem_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("HoraTrabSem_CapRh", Parameters.HoraTrabSem_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This column is spelled "_Caprh" both in the quoted name and in the Parameters
			''' member. The member resolves regardless of case, but the string is passed to
			''' AggregateParameter exactly as written here.
			''' </summary>
			Public ReadOnly Property BaseInss_Caprh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("BaseInss_Caprh", Parameters.BaseInss_Caprh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RecInss_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("RecInss_CapRh", Parameters.RecInss_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BaseIrrf_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("BaseIrrf_CapRh", Parameters.BaseIrrf_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RecIrrf_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("RecIrrf_CapRh", Parameters.RecIrrf_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Inside a With block opened on VerbaFixa_CapRh, the getter runs once, so every
			''' setting made in the block applies to the single registered parameter. Writing the
			''' property access again on each of several lines instead runs the getter once per line
			''' and registers that many parameters.
			''' </summary>
			Public ReadOnly Property VerbaFixa_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("VerbaFixa_CapRh", Parameters.VerbaFixa_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dependente_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Dependente_CapRh", Parameters.Dependente_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ArredAnt_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ArredAnt_CapRh", Parameters.ArredAnt_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCartao_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumCartao_CapRh", Parameters.NumCartao_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcAlim_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PorcAlim_CapRh", Parameters.PorcAlim_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CartaoPonto_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CartaoPonto_CapRh", Parameters.CartaoPonto_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValFgtsAc_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValFgtsAc_CapRh", Parameters.ValFgtsAc_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TxConvencao_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TxConvencao_CapRh", Parameters.TxConvencao_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDecTercAc_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValDecTercAc_CapRh", Parameters.ValDecTercAc_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValSaldoDev_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValSaldoDev_CapRh", Parameters.ValSaldoDev_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' There is no rollback across a sequence of reads. If a getter throws partway through
			''' a series, for example inside the AggregateParameter constructor, the parameters
			''' registered by earlier reads stay in the query. Only the full flush in
			''' AggregateClauseReset removes them.
			''' </summary>
			Public ReadOnly Property QtdeFerias_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("QtdeFerias_CapRh", Parameters.QtdeFerias_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCracha_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumCracha_CapRh", Parameters.NumCracha_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFerias_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataFerias_CapRh", Parameters.DataFerias_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValeRef_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValeRef_CapRh", Parameters.ValeRef_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRetLic_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataRetLic_CapRh", Parameters.DataRetLic_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SegVida_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("SegVida_CapRh", Parameters.SegVida_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValeTransp_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValeTransp_CapRh", Parameters.ValeTransp_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registration follows the order in which the getters run, not the order in which the
			''' properties are declared in this class. Moving a property within the file changes
			''' nothing at run time.
			''' </summary>
			Public ReadOnly Property LivroReg_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("LivroReg_CapRh", Parameters.LivroReg_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FolhaReg_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("FolhaReg_CapRh", Parameters.FolhaReg_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CartTrab_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CartTrab_CapRh", Parameters.CartTrab_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAfastCorr_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataAfastCorr_CapRh", Parameters.DataAfastCorr_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DvSerieCt_CapRh() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DvSerieCt_CapRh", Parameters.DvSerieCt_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NomeAbrev_CapRh() As AggregateParameter
				Get
					' NomeAbrev_CapRh is the last of the 66 properties. Reading each of them once
					' on a freshly reset clause registers 66 parameters, one for each column from
					' Num_CapRH through this one.
					Dim where As AggregateParameter = New AggregateParameter("NomeAbrev_CapRh", Parameters.NomeAbrev_CapRh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This field is the only link from the tear-off to the entity's query. It is set once
			''' in the constructor and read by every property.
			''' </summary>
			Private _clause As AggregateClause

		End Class
#End Region	

#End Region

    End Class
#End Region	

End Class
