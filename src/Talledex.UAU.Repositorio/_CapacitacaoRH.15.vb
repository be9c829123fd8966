' Gives _CapacitacaoRH two parts of its query-building surface: filter properties on
' WhereClause.TearOffWhereParameter and per-column aggregate slots on AggregateClause. Each filter
' property reads like a value but acts as a command. It builds an Equal WhereParameter from a
' column name literal and the matching Parameters member, registers it on the entity's Query
' against the entity's current QuerySource, and returns that same object. The tear-off reaches the
' entity through _clause._entity, so the entity and its QuerySource must be in place before any
' filter property is read. AggregateClause holds the entity passed to its constructor plus one
' AggregateParameter slot per column, all Nothing at start.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CapacitacaoRH
	Inherits SqlClientEntity

		#Region "Where Clause"
    Partial Public Class WhereClause

        #Region "TearOff's"
		Partial Public class TearOffWhereParameter

			''' <summary>
			''' Reading this property has a side effect. Every Get builds a new equality filter and
			''' adds it to the entity's query, so reading it twice registers two filters on
			''' MatInss_CapRh. A debugger watch counts as a read.
			''' </summary>
			Public ReadOnly Property MatInss_CapRh() As WhereParameter
				Get
					' The column name string and the Parameters member must name the same column.
					' Every property below pairs them the same way, so a new column needs both
					' written together. Operand.Equal is the starting comparison for every filter
					' in this class.
					Dim where As WhereParameter = New WhereParameter("MatInss_CapRh", Parameters.MatInss_CapRh, WhereParameter.Operand.Equal)
					' The filter is added against the QuerySource the entity holds at the moment
					' of the read, not at the time the query is later run.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' Returned so the caller works with the same filter that was just registered,
					' not a fresh one.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern as above: each read adds one more Equal filter for this column only.
			''' </summary>
			Public ReadOnly Property Substituicao_CapRh() As WhereParameter
				Get
					' The three steps always run in the same order: build, register, return.
					' Registration happens before the caller sees the object, so even a read whose
					' result is thrown away leaves a filter on Substituicao_CapRh in the query.
					Dim where As WhereParameter = New WhereParameter("Substituicao_CapRh", Parameters.Substituicao_CapRh, WhereParameter.Operand.Equal)
					' Uses the same Query and QuerySource path as every other property here.
					' Reading Substituicao_CapRh and then MatInss_CapRh makes two
					' AddWhereParemeter calls in that order, each with its own WhereParameter.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Pairs with the aggregate slot _NumHor_CapRH_W, which keeps the same _CapRH casing as
			''' this property and its column literal.
			''' </summary>
			Public ReadOnly Property NumHor_CapRH() As WhereParameter
				Get
					' Column suffixes differ in casing (_CapRh and _CapRH). The literal is passed
					' exactly as it stands, so keep each name in its own casing rather than making
					' them uniform.
					Dim where As WhereParameter = New WhereParameter("NumHor_CapRH", Parameters.NumHor_CapRH, WhereParameter.Operand.Equal)
					' Worked case: read NumHor_CapRH while QuerySource is A, change QuerySource to
					' B, then read it again. The first filter was registered with A and the second
					' with B, and nothing here re-points the first one.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Foto_CapRH() As WhereParameter
				Get
					' Nothing in this getter depends on the column's data type. The same build,
					' register and return steps serve every column in this class, whatever kind of
					' value it holds.
					Dim where As WhereParameter = New WhereParameter("Foto_CapRH", Parameters.Foto_CapRH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_CapRH() As WhereParameter
				Get
					' Two reads of AtInat_CapRH while building one query give two Equal filters on
					' the same column, one per AddWhereParemeter call. To work with a single
					' filter, read the property once and keep the returned object.
					Dim where As WhereParameter = New WhereParameter("AtInat_CapRH", Parameters.AtInat_CapRH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Funcionario_CapRH() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Funcionario_CapRH", Parameters.Funcionario_CapRH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiasContratoExp_CapRH() As WhereParameter
				Get
					' The literal DiasContratoExp_CapRH is a prefix of DiasContratoExpProrr_CapRH.
					' When copying this block for a similar column, change both the literal and
					' the Parameters member, or the new property will still filter this column.
					Dim where As WhereParameter = New WhereParameter("DiasContratoExp_CapRH", Parameters.DiasContratoExp_CapRH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DiasContratoExpProrr_CapRH is a separate column from DiasContratoExp_CapRH, with its
			''' own filter.
			''' </summary>
			Public ReadOnly Property DiasContratoExpProrr_CapRH() As WhereParameter
				Get
					' The literal and the Parameters member both carry Prorr. Dropping it from
					' either one would make this filter use DiasContratoExp_CapRH's name or
					' parameter instead.
					Dim where As WhereParameter = New WhereParameter("DiasContratoExpProrr_CapRH", Parameters.DiasContratoExpProrr_CapRH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Estagiario_CapRH() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Estagiario_CapRH", Parameters.Estagiario_CapRH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContConfederativa_CapRh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ContConfederativa_CapRh", Parameters.ContConfederativa_CapRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContAssociativa_CapRh() As WhereParameter
				Get
					' ContAssociativa_CapRh and ContConfederativa_CapRh above each register their
					' own filter. Reading both adds two separate entries to the query, never one
					' shared entry.
					Dim where As WhereParameter = New WhereParameter("ContAssociativa_CapRh", Parameters.ContAssociativa_CapRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' PorcAlimFGTSRes_CapRh is a separate column from PorcAlim_CapRh, which has an
			''' aggregate slot but no filter property in this class.
			''' </summary>
			Public ReadOnly Property PorcAlimFGTSRes_CapRh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcAlimFGTSRes_CapRh", Parameters.PorcAlimFGTSRes_CapRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoContrato_CapRh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoContrato_CapRh", Parameters.TipoContrato_CapRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodDep_CapRh() As WhereParameter
				Get
					' CodDep_CapRh and CodMovRes_CapRH are the only Cod columns with filter
					' properties here. CodPes_CapRH, CodMov_CapRh, CodCargo_CapRh and the other
					' Cod columns appear only as aggregate slots.
					Dim where As WhereParameter = New WhereParameter("CodDep_CapRh", Parameters.CodDep_CapRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodMovRes_CapRH() As WhereParameter
				Get
					' CodMovRes_CapRH is a different column from CodMov_CapRh, which has only an
					' aggregate slot. A filter read here never touches CodMov_CapRh.
					Dim where As WhereParameter = New WhereParameter("CodMovRes_CapRH", Parameters.CodMovRes_CapRH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_CapRh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataAlt_CapRh", Parameters.DataAlt_CapRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_CapRh() As WhereParameter
				Get
					' UsrAlt_CapRh and DataAlt_CapRh above are registered independently. Filtering
					' on both means two reads and two registrations, in the order the properties
					' are read.
					Dim where As WhereParameter = New WhereParameter("UsrAlt_CapRh", Parameters.UsrAlt_CapRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaProc_CapRh() As WhereParameter
				Get
					' EmpresaProc_CapRh is its own column. Empresa_CapRH exists in this class only
					' as the aggregate slot _Empresa_CapRH_W, with no filter property.
					Dim where As WhereParameter = New WhereParameter("EmpresaProc_CapRh", Parameters.EmpresaProc_CapRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc_CapRh() As WhereParameter
				Get
					' ObraProc_CapRh, ObraAdmissao_CapRH further down, and the aggregate-only
					' Obra_CapRH are three distinct column names. Each of the first two gets its
					' own filter, and Obra_CapRH gets none here.
					Dim where As WhereParameter = New WhereParameter("ObraProc_CapRh", Parameters.ObraProc_CapRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoEmissao_CapRH() As WhereParameter
				Get
					' TipoEmissao_CapRH and DataEmissaoCT_CapRH below are separate filters.
					' Reading both registers two entries, in the order they are read.
					Dim where As WhereParameter = New WhereParameter("TipoEmissao_CapRH", Parameters.TipoEmissao_CapRH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEmissaoCT_CapRH() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataEmissaoCT_CapRH", Parameters.DataEmissaoCT_CapRH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OcorrenciaSefip_CapRH() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("OcorrenciaSefip_CapRH", Parameters.OcorrenciaSefip_CapRH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MotivoEstabilidade_CapRh() As WhereParameter
				Get
					' Neither this getter nor DataTermEstab_CapRh's registers a filter for the
					' other column. To filter on both, read both properties.
					Dim where As WhereParameter = New WhereParameter("MotivoEstabilidade_CapRh", Parameters.MotivoEstabilidade_CapRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataTermEstab_CapRh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataTermEstab_CapRh", Parameters.DataTermEstab_CapRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEndBeneficio_CapRh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumEndBeneficio_CapRh", Parameters.NumEndBeneficio_CapRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MatriculaBeneficio_CapRh() As WhereParameter
				Get
					' MatriculaBeneficio_CapRh and NumEndBeneficio_CapRh above share part of their
					' names but are separate columns with separate filters.
					Dim where As WhereParameter = New WhereParameter("MatriculaBeneficio_CapRh", Parameters.MatriculaBeneficio_CapRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RegimeJornada_CapRh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("RegimeJornada_CapRh", Parameters.RegimeJornada_CapRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' NumHorTr_CapRh is a separate column from NumHor_CapRH. Reading one never adds a
			''' filter on the other.
			''' </summary>
			Public ReadOnly Property NumHorTr_CapRh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumHorTr_CapRh", Parameters.NumHorTr_CapRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FeriasColetivas_CapRh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("FeriasColetivas_CapRh", Parameters.FeriasColetivas_CapRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpAdmissao_CapRH() As WhereParameter
				Get
					' EmpAdmissao_CapRH differs from both Empresa_CapRH and EmpresaProc_CapRh. The
					' literal alone decides which column the filter names, so it must be copied
					' exactly.
					Dim where As WhereParameter = New WhereParameter("EmpAdmissao_CapRH", Parameters.EmpAdmissao_CapRH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraAdmissao_CapRH() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ObraAdmissao_CapRH", Parameters.ObraAdmissao_CapRH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BancoHora_CapRh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("BancoHora_CapRh", Parameters.BancoHora_CapRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContabilizaPagadora_CapRh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ContabilizaPagadora_CapRh", Parameters.ContabilizaPagadora_CapRh, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IndicaCalculoIRRF_CapRh() As WhereParameter
				Get
					' This is the last filter property. Its aggregate slot,
					' _IndicaCalculoIRRF_CapRh_W, also closes the AggregateClause field list, so
					' both lists end on the same column.
					Dim where As WhereParameter = New WhereParameter("IndicaCalculoIRRF_CapRh", Parameters.IndicaCalculoIRRF_CapRh, WhereParameter.Operand.Equal)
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
			''' Keeps the entity whose query the aggregate slots below belong to. The constructor
			''' sets nothing else.
			''' </summary>
			Public Sub New(ByVal entity As BusinessEntity)
				' No check is made here, so a Nothing argument is stored as it is. The aggregate
				' slots are not touched and keep the Nothing values from their initializers.
				Me._entity = entity
			End Sub

		''' <summary>
		''' One aggregate slot per column, named as the column plus _W with the column's own casing.
		''' Every slot starts as Nothing.
		''' </summary>
		Private _Num_CapRH_W As AggregateParameter = Nothing
		''' <summary>
		''' Declaration order runs from _Num_CapRH_W downward. Adding a column means one slot here
		''' and, if the column should be filterable, one property in TearOffWhereParameter with the
		''' same name and casing.
		''' </summary>
		Private _CodPes_CapRH_W As AggregateParameter = Nothing
		''' <summary>
		''' Slot names copy the column names letter for letter, including spelling. Any lookup by
		''' name must use them exactly as written here.
		''' </summary>
		Private _DtAdimissao_CapRH_W As AggregateParameter = Nothing
		Private _DtDemissao_CapRH_W As AggregateParameter = Nothing
		Private _MotivoDemi_CapRH_W As AggregateParameter = Nothing
		Private _Curr_CapRH_W As AggregateParameter = Nothing
		Private _Anexos_CapRH_W As AggregateParameter = Nothing
		Private _PorcAdiant_CapRH_W As AggregateParameter = Nothing
		Private _Adiant_CapRH_W As AggregateParameter = Nothing
		Private _Empresa_CapRH_W As AggregateParameter = Nothing
		Private _Obra_CapRH_W As AggregateParameter = Nothing
		Private _CodSitR_CapRH_W As AggregateParameter = Nothing
		Private _CodCTrab_CapRH_W As AggregateParameter = Nothing
		Private _CodSitF_CapRH_W As AggregateParameter = Nothing
		''' <summary>
		''' _CodPesSind_CapRh_W is the first slot with the _CapRh casing. Every slot from here to
		''' _NomeAbrev_CapRh_W uses it except _BaseInss_Caprh_W, while the earlier slots use _CapRH.
		''' </summary>
		Private _CodPesSind_CapRh_W As AggregateParameter = Nothing
		Private _CodRes_CapRh_W As AggregateParameter = Nothing
		Private _CodVinc_CapRh_W As AggregateParameter = Nothing
		Private _CodMov_CapRh_W As AggregateParameter = Nothing
		Private _CodCargo_CapRh_W As AggregateParameter = Nothing
		Private _NumFunc_CapRh_W As AggregateParameter = Nothing
		Private _MatFunc_CapRh_W As AggregateParameter = Nothing
		Private _PisPasep_CapRh_W As AggregateParameter = Nothing
		Private _SerieCT_CapRh_W As AggregateParameter = Nothing
		Private _NacaoCT_CapRh_W As AggregateParameter = Nothing
		Private _UfCt_CapRh_W As AggregateParameter = Nothing
		Private _ContSindical_CapRh_W As AggregateParameter = Nothing
		Private _ContSindicalMes_CapRh_W As AggregateParameter = Nothing
		Private _ContInss_CapRh_W As AggregateParameter = Nothing
		Private _OptFGTS_CapRh_W As AggregateParameter = Nothing
		Private _DataOpcFgts_CapRh_W As AggregateParameter = Nothing
		Private _DataRetFgts_CapRh_W As AggregateParameter = Nothing
		Private _TipoSal_CapRh_W As AggregateParameter = Nothing
		Private _HoraTrab_CapRh_W As AggregateParameter = Nothing
		Private _DataRescisao_CapRh_W As AggregateParameter = Nothing
		Private _AdicAdiant_CapRh_W As AggregateParameter = Nothing
		Private _FeriasVenc_CapRh_W As AggregateParameter = Nothing
		Private _DepIrrf_CapRh_W As AggregateParameter = Nothing
		Private _DepSalFam_CapRh_W As AggregateParameter = Nothing
		Private _HoraTrabSem_CapRh_W As AggregateParameter = Nothing
		''' <summary>
		''' _BaseInss_Caprh_W has a third casing, Caprh. It is the only slot spelled this way, so
		''' match it exactly.
		''' </summary>
		Private _BaseInss_Caprh_W As AggregateParameter = Nothing
		Private _RecInss_CapRh_W As AggregateParameter = Nothing
		Private _BaseIrrf_CapRh_W As AggregateParameter = Nothing
		Private _RecIrrf_CapRh_W As AggregateParameter = Nothing
		Private _VerbaFixa_CapRh_W As AggregateParameter = Nothing
		Private _Dependente_CapRh_W As AggregateParameter = Nothing
		Private _ArredAnt_CapRh_W As AggregateParameter = Nothing
		Private _NumCartao_CapRh_W As AggregateParameter = Nothing
		Private _PorcAlim_CapRh_W As AggregateParameter = Nothing
		Private _CartaoPonto_CapRh_W As AggregateParameter = Nothing
		Private _ValFgtsAc_CapRh_W As AggregateParameter = Nothing
		Private _TxConvencao_CapRh_W As AggregateParameter = Nothing
		Private _ValDecTercAc_CapRh_W As AggregateParameter = Nothing
		Private _ValSaldoDev_CapRh_W As AggregateParameter = Nothing
		Private _QtdeFerias_CapRh_W As AggregateParameter = Nothing
		Private _NumCracha_CapRh_W As AggregateParameter = Nothing
		Private _DataFerias_CapRh_W As AggregateParameter = Nothing
		Private _ValeRef_CapRh_W As AggregateParameter = Nothing
		Private _DataRetLic_CapRh_W As AggregateParameter = Nothing
		Private _SegVida_CapRh_W As AggregateParameter = Nothing
		Private _ValeTransp_CapRh_W As AggregateParameter = Nothing
		Private _LivroReg_CapRh_W As AggregateParameter = Nothing
		Private _FolhaReg_CapRh_W As AggregateParameter = Nothing
		Private _CartTrab_CapRh_W As AggregateParameter = Nothing
		Private _DataAfastCorr_CapRh_W As AggregateParameter = Nothing
		Private _DvSerieCt_CapRh_W As AggregateParameter = Nothing
		Private _NomeAbrev_CapRh_W As AggregateParameter = Nothing
		''' <summary>
		''' From here the slots follow the same order as the TearOff filter properties,
		''' MatInss_CapRh through IndicaCalculoIRRF_CapRh, 34 in all. The 66 slots above have no
		''' filter property in this class, which makes 100 slots in total.
		''' </summary>
		Private _MatInss_CapRh_W As AggregateParameter = Nothing
		''' <summary>
		''' Each slot in this run shares its column name with the TearOff property of the same name.
		''' Renaming a column means changing the literal, the Parameters member, the property and
		''' this slot together.
		''' </summary>
		Private _Substituicao_CapRh_W As AggregateParameter = Nothing
		Private _NumHor_CapRH_W As AggregateParameter = Nothing
		Private _Foto_CapRH_W As AggregateParameter = Nothing
		Private _AtInat_CapRH_W As AggregateParameter = Nothing
		Private _Funcionario_CapRH_W As AggregateParameter = Nothing
		Private _DiasContratoExp_CapRH_W As AggregateParameter = Nothing
		Private _DiasContratoExpProrr_CapRH_W As AggregateParameter = Nothing
		Private _Estagiario_CapRH_W As AggregateParameter = Nothing
		Private _ContConfederativa_CapRh_W As AggregateParameter = Nothing
		Private _ContAssociativa_CapRh_W As AggregateParameter = Nothing
		Private _PorcAlimFGTSRes_CapRh_W As AggregateParameter = Nothing
		Private _TipoContrato_CapRh_W As AggregateParameter = Nothing
		Private _CodDep_CapRh_W As AggregateParameter = Nothing
		Private _CodMovRes_CapRH_W As AggregateParameter = Nothing
		Private _DataAlt_CapRh_W As AggregateParameter = Nothing
		Private _UsrAlt_CapRh_W As AggregateParameter = Nothing
		Private _EmpresaProc_CapRh_W As AggregateParameter = Nothing
		Private _ObraProc_CapRh_W As AggregateParameter = Nothing
		Private _TipoEmissao_CapRH_W As AggregateParameter = Nothing
		Private _DataEmissaoCT_CapRH_W As AggregateParameter = Nothing
		Private _OcorrenciaSefip_CapRH_W As AggregateParameter = Nothing
		Private _MotivoEstabilidade_CapRh_W As AggregateParameter = Nothing
		Private _DataTermEstab_CapRh_W As AggregateParameter = Nothing
		Private _NumEndBeneficio_CapRh_W As AggregateParameter = Nothing
		Private _MatriculaBeneficio_CapRh_W As AggregateParameter = Nothing
		Private _RegimeJornada_CapRh_W As AggregateParameter = Nothing
		''' <summary>
		''' _NumHorTr_CapRh_W uses _CapRh while _NumHor_CapRH_W above uses _CapRH, matching their
		''' filter properties and column literals.
		''' </summary>
		Private _NumHorTr_CapRh_W As AggregateParameter = Nothing
		Private _FeriasColetivas_CapRh_W As AggregateParameter = Nothing
		Private _EmpAdmissao_CapRH_W As AggregateParameter = Nothing
		Private _ObraAdmissao_CapRH_W As AggregateParameter = Nothing
		Private _BancoHora_CapRh_W As AggregateParameter = Nothing
		Private _ContabilizaPagadora_CapRh_W As AggregateParameter = Nothing
		Private _IndicaCalculoIRRF_CapRh_W As AggregateParameter = Nothing

		''' <summary>
		''' Set only by the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Not assigned by the constructor, so it is Nothing after New until set elsewhere.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter

		End Class
		#End Region	

End Class
