' Exposes one read-only property per aggregate name on a tear-off class nested in AggregateClause,
' which is itself nested in the MustInherit _VendasRecebidas entity. A caller reads a property.
' The getter builds an AggregateParameter from a literal name and the matching Parameters member,
' then walks Me._clause to its entity and that entity's Query. It passes the object to
' AddAggregateParameter and returns it. All the properties share one piece of state, the aggregate
' list held by that Query, and none of them changes anything else. All three classes are Partial,
' so members declared in other parts of the same classes combine with these at compile time.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VendasRecebidas
	Inherits SqlClientEntity

#Region "Aggregate Clause"
    Partial Public Class AggregateClause

		#Region "AggregateParameter TearOff's"
		#If Not (NETCF_10 = 1 Or NETCF_20 = 1 Or COMPACT_FRAMEWORK = 1 Or MOBILE_DEV = 1) Then
		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' Only compiled when none of NETCF_10, NETCF_20, COMPACT_FRAMEWORK or MOBILE_DEV is
			''' set, so any code that uses this tear-off must sit under the same condition. Each
			''' property follows one pattern: a read builds an aggregate for its column, registers
			''' it on the owning entity's query and returns it. A read therefore has a side effect.
			''' Every read calls AddAggregateParameter again with a new object, so reading the same
			''' property twice registers twice. Aggregates are registered in the order the
			''' properties are read. Do not read these properties from code that only inspects
			''' values, such as logging or a debugger watch.
			''' </summary>
			Public ReadOnly Property VlrLiberarCorretor_VRec() As AggregateParameter
				Get
					' The string argument repeats the property name and the Parameters member name
					' exactly, including the case of the suffix. That suffix is _VRec, _Vrec or
					' _vrec depending on the column. VB identifiers ignore case, but a string
					' keeps it, so copy the name exactly as written when adding a column here.
					Dim where As AggregateParameter = New AggregateParameter("VlrLiberarCorretor_VRec", Parameters.VlrLiberarCorretor_VRec)
					' Registration happens before the return, so the aggregate is already on the
					' query even if the caller ignores the returned object.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The caller gets the same instance that was just passed to
					' AddAggregateParameter, not a separate one.
					Return where
				End Get
			End Property

			''' <summary>
			''' Upper-case _VRec suffix; the string keeps that form.
			''' </summary>
			Public ReadOnly Property ReajusteAnual_VRec() As AggregateParameter
				Get
					' The first argument is a plain string that the compiler never checks, while
					' Parameters.ReajusteAnual_VRec is a member access resolved at compile time. A
					' typo in the member name fails the build, but a typo in the string compiles
					' without complaint, so only the string needs checking by eye.
					Dim where As AggregateParameter = New AggregateParameter("ReajusteAnual_VRec", Parameters.ReajusteAnual_VRec)
					' The chain Me._clause._entity.Query is evaluated afresh on every read. The
					' aggregate therefore lands on whatever Query object the entity exposes at
					' that moment, not on one captured when the tear-off was built.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same shape as the properties above. Only the name changes in the property, the
			''' string and the Parameters member, and those three must agree.
			''' </summary>
			Public ReadOnly Property GerarResiduo_VRec() As AggregateParameter
				Get
					' Worked example: reading ReajusteAnual_VRec and then GerarResiduo_VRec leaves
					' two aggregates on the query, with ReajusteAnual_VRec first, because each
					' getter adds its own before returning.
					Dim where As AggregateParameter = New AggregateParameter("GerarResiduo_VRec", Parameters.GerarResiduo_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Where is only a contextual LINQ keyword in Visual Basic, so it is legal as the
			''' local's name here and has no bearing on what is registered.
			''' </summary>
			Public ReadOnly Property CarenciaAtraso_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CarenciaAtraso_VRec", Parameters.CarenciaAtraso_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Being ReadOnly, these properties have no setter, so assigning to one is a compile
			''' error; reading is the way this class registers an aggregate.
			''' </summary>
			Public ReadOnly Property RetroagirIdx_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("RetroagirIdx_VRec", Parameters.RetroagirIdx_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Mixed casing on this column: DataBaseResiduo_Vrec with a lower-case ending, written
			''' the same way in the string and the Parameters member.
			''' </summary>
			Public ReadOnly Property DataBaseResiduo_Vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataBaseResiduo_Vrec", Parameters.DataBaseResiduo_Vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CorrecaoAtr_VRec and CorrecaoProRata_VRec below both use the upper-case suffix, and
			''' their strings match the property names exactly.
			''' </summary>
			Public ReadOnly Property CorrecaoAtr_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CorrecaoAtr_VRec", Parameters.CorrecaoAtr_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CorrecaoProRata_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CorrecaoProRata_VRec", Parameters.CorrecaoProRata_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Anexos_Vrec starts a run of names ending in _Vrec that continues down to
			''' ObraFiscal_Vrec; keep that spelling in both the string and the Parameters reference.
			''' </summary>
			Public ReadOnly Property Anexos_Vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Anexos_Vrec", Parameters.Anexos_Vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Getters share nothing but the query, so reading DataCessao_Vrec does not depend on
			''' any other property having been read first.
			''' </summary>
			Public ReadOnly Property DataCessao_Vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCessao_Vrec", Parameters.DataCessao_Vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCancel_Vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCancel_Vrec", Parameters.DataCancel_Vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The AggregateParameter is constructed before the _clause chain is walked, so if any
			''' link in that chain is Nothing, the object has already been built and is simply
			''' dropped when the dereference throws.
			''' </summary>
			Public ReadOnly Property CodDvg_Vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodDvg_Vrec", Parameters.CodDvg_Vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumFin_Vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumFin_Vrec", Parameters.NumFin_Vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' To add a column, copy one of these blocks and change the name in three places. A
			''' stale string still compiles, while a stale Parameters member quietly builds the
			''' aggregate from another column's entry.
			''' </summary>
			Public ReadOnly Property AniversarioContr_Vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AniversarioContr_Vrec", Parameters.AniversarioContr_Vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarTaxaBol_Vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CobrarTaxaBol_Vrec", Parameters.CobrarTaxaBol_Vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_Vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCad_Vrec", Parameters.DataCad_Vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AlmoxCentral_Vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AlmoxCentral_Vrec", Parameters.AlmoxCentral_Vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ObraFiscal_Vrec is the last of the _Vrec run; the two properties that follow switch
			''' back to _VRec.
			''' </summary>
			Public ReadOnly Property ObraFiscal_Vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ObraFiscal_Vrec", Parameters.ObraFiscal_Vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' TipoVenda_VRec and DiaRepasse_VRec go back to the upper-case suffix, unlike the
			''' properties around them.
			''' </summary>
			Public ReadOnly Property TipoVenda_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoVenda_VRec", Parameters.TipoVenda_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiaRepasse_VRec() As AggregateParameter
				Get
					' DiaRepasse_VRec passes its name and member with the capital R intact, like
					' TipoVenda_VRec just above.
					Dim where As AggregateParameter = New AggregateParameter("DiaRepasse_VRec", Parameters.DiaRepasse_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ValProvisaoCurto_Vrec uses _Vrec while its pair ValProvisaoLongo_VRec below uses
			''' _VRec. The casing belongs to each column, so do not assume that paired names share a
			''' suffix.
			''' </summary>
			Public ReadOnly Property ValProvisaoCurto_Vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValProvisaoCurto_Vrec", Parameters.ValProvisaoCurto_Vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValProvisaoLongo_VRec() As AggregateParameter
				Get
					' The string here has an upper-case R, unlike the Curto and Cap lines around
					' it. A case-insensitive find-and-replace across this block would flatten that
					' difference in the strings.
					Dim where As AggregateParameter = New AggregateParameter("ValProvisaoLongo_VRec", Parameters.ValProvisaoLongo_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CapProvisaoCurto_Vrec and CapProvisaoLongo_Vrec both keep _Vrec, unlike the
			''' ValProvisao pair just above.
			''' </summary>
			Public ReadOnly Property CapProvisaoCurto_Vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapProvisaoCurto_Vrec", Parameters.CapProvisaoCurto_Vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapProvisaoLongo_Vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapProvisaoLongo_Vrec", Parameters.CapProvisaoLongo_Vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CarenciaAtrasoCorrecao_Vrec is a separate property from CarenciaAtraso_VRec near the
			''' top, and its suffix has a different case; reading one does not register the other.
			''' </summary>
			Public ReadOnly Property CarenciaAtrasoCorrecao_Vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CarenciaAtrasoCorrecao_Vrec", Parameters.CarenciaAtrasoCorrecao_Vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AntecipaCorrecao_Vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AntecipaCorrecao_Vrec", Parameters.AntecipaCorrecao_Vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosRecPosChave_Vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CobrarJurosRecPosChave_Vrec", Parameters.CobrarJurosRecPosChave_Vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataIniContrato_Vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataIniContrato_Vrec", Parameters.DataIniContrato_Vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DataFimContrato_Vrec closes this _Vrec stretch; the summary on the next property
			''' marks the switch to _vrec.
			''' </summary>
			Public ReadOnly Property DataFimContrato_Vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataFimContrato_Vrec", Parameters.DataFimContrato_Vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' From here on most columns use the lower-case _vrec suffix, and each string repeats
			''' it as written.
			''' </summary>
			Public ReadOnly Property TipoFianca_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoFianca_vrec", Parameters.TipoFianca_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Txt1Fianca_vrec() As AggregateParameter
				Get
					' Txt1Fianca_vrec, Txt2Fianca_vrec and Txt3Fianca_vrec differ only by the
					' digit. When copying one of the three, check the digit in the string as well
					' as in the Parameters member, because a mismatch in the string still
					' compiles.
					Dim where As AggregateParameter = New AggregateParameter("Txt1Fianca_vrec", Parameters.Txt1Fianca_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Txt2Fianca_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Txt2Fianca_vrec", Parameters.Txt2Fianca_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Txt3Fianca_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Txt3Fianca_vrec", Parameters.Txt3Fianca_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFianca_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataFianca_vrec", Parameters.DataFianca_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValFianca_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValFianca_vrec", Parameters.ValFianca_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The group from NomeSegIncendio_vrec to DataVencSegIncendio_vrec follows the
			''' lower-case suffix with no exceptions.
			''' </summary>
			Public ReadOnly Property NomeSegIncendio_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NomeSegIncendio_vrec", Parameters.NomeSegIncendio_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ApoliceSegIncendio_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ApoliceSegIncendio_vrec", Parameters.ApoliceSegIncendio_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValSegIncendio_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValSegIncendio_vrec", Parameters.ValSegIncendio_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataVencSegIncendio_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataVencSegIncendio_vrec", Parameters.DataVencSegIncendio_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' MultaFracionada_Vrec breaks the _vrec run with a capital V, and its string copies
			''' that spelling; the properties on either side use lower case.
			''' </summary>
			Public ReadOnly Property MultaFracionada_Vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("MultaFracionada_Vrec", Parameters.MultaFracionada_Vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AntecipaJurosLinear_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AntecipaJurosLinear_vrec", Parameters.AntecipaJurosLinear_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDescontoImposto_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValDescontoImposto_vrec", Parameters.ValDescontoImposto_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PeriodoMesReajuste_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PeriodoMesReajuste_vrec", Parameters.PeriodoMesReajuste_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLanc_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("HistLanc_vrec", Parameters.HistLanc_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' HistLanc_vrec, HistLancRec_vrec and HistLancJurosCorrecao_vrec share a prefix, but
			''' each string holds the full name. A literal search for HistLanc_vrec matches only the
			''' first of them.
			''' </summary>
			Public ReadOnly Property HistLancRec_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("HistLancRec_vrec", Parameters.HistLancRec_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLancJurosCorrecao_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("HistLancJurosCorrecao_vrec", Parameters.HistLancJurosCorrecao_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ZerarCorrecaoNegativa_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ZerarCorrecaoNegativa_vrec", Parameters.ZerarCorrecaoNegativa_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property JuroAtrasoMensal_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("JuroAtrasoMensal_vrec", Parameters.JuroAtrasoMensal_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CorrecaoCrescente_VRec returns to the upper-case suffix inside the _vrec section;
			''' keep the capital R in both the string and the member.
			''' </summary>
			Public ReadOnly Property CorrecaoCrescente_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CorrecaoCrescente_VRec", Parameters.CorrecaoCrescente_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SPEDPisCofins_vrec() As AggregateParameter
				Get
					' The all-capital prefix is copied into the string exactly as it appears in
					' the property name.
					Dim where As AggregateParameter = New AggregateParameter("SPEDPisCofins_vrec", Parameters.SPEDPisCofins_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CorrecaoAtrasoPerson_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CorrecaoAtrasoPerson_vrec", Parameters.CorrecaoAtrasoPerson_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContratoCEF_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ContratoCEF_vrec", Parameters.ContratoCEF_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Atividade_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Atividade_vrec", Parameters.Atividade_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The four ValProvisao Baixa and Cessao properties from here on all use _vrec, unlike
			''' ValProvisaoLongo_VRec earlier, so a shared prefix does not settle the suffix case.
			''' </summary>
			Public ReadOnly Property ValProvisaoCurtoBaixa_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValProvisaoCurtoBaixa_vrec", Parameters.ValProvisaoCurtoBaixa_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValProvisaoLongoBaixa_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValProvisaoLongoBaixa_vrec", Parameters.ValProvisaoLongoBaixa_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValProvisaoCurtoCessao_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValProvisaoCurtoCessao_vrec", Parameters.ValProvisaoCurtoCessao_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValProvisaoLongoCessao_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValProvisaoLongoCessao_vrec", Parameters.ValProvisaoLongoCessao_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' CapProvisaoCurtoBaixa_vrec and CapProvisaoLongoBaixa_vrec use lower case, while
			''' CapProvisaoCurto_Vrec and CapProvisaoLongo_Vrec use _Vrec. They are distinct names
			''' with distinct Parameters members.
			''' </summary>
			Public ReadOnly Property CapProvisaoCurtoBaixa_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapProvisaoCurtoBaixa_vrec", Parameters.CapProvisaoCurtoBaixa_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapProvisaoLongoBaixa_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapProvisaoLongoBaixa_vrec", Parameters.CapProvisaoLongoBaixa_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLancBaixaProvisao_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("HistLancBaixaProvisao_vrec", Parameters.HistLancBaixaProvisao_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Validador_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Validador_vrec", Parameters.Validador_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' JurosAnual_vrec and PeriodoMesJuros_vrec are separate reads; a caller that wants
			''' both gets two aggregates, in the order it reads them.
			''' </summary>
			Public ReadOnly Property JurosAnual_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("JurosAnual_vrec", Parameters.JurosAnual_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PeriodoMesJuros_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PeriodoMesJuros_vrec", Parameters.PeriodoMesJuros_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValPrestServico_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValPrestServico_vrec", Parameters.ValPrestServico_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' AnteciparCorrecaoProxPer_vrec is distinct from AntecipaCorrecao_Vrec earlier. The
			''' names differ by more than the suffix, so check both spellings when copying either
			''' block.
			''' </summary>
			Public ReadOnly Property AnteciparCorrecaoProxPer_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AnteciparCorrecaoProxPer_vrec", Parameters.AnteciparCorrecaoProxPer_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The column name is all capitals before the suffix; the string matches it exactly.
			''' </summary>
			Public ReadOnly Property RET_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("RET_vrec", Parameters.RET_vrec)
					' Registration goes through the same Query chain as every other getter, with
					' RET_vrec as the name.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumRet_vrec() As AggregateParameter
				Get
					' NumRet_vrec has mixed case before its suffix, unlike RET_vrec just above, so
					' the two strings differ in case as well as in content.
					Dim where As AggregateParameter = New AggregateParameter("NumRet_vrec", Parameters.NumRet_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCsf_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumCsf_vrec", Parameters.NumCsf_vrec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' UtilizarDescUltimaParc_vrec is the last property in this part. A column added after
			''' it uses the same three-line getter and must go before End Class and inside the
			''' enclosing #If block.
			''' </summary>
			Public ReadOnly Property UtilizarDescUltimaParc_vrec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UtilizarDescUltimaParc_vrec", Parameters.UtilizarDescUltimaParc_vrec)
					' If AddAggregateParameter throws, the Return below is never reached, and the
					' caller receives the exception instead of an object.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

#If False Then
			''' <summary>
			''' Every getter dereferences _clause, then its entity and that entity's Query. So this
			''' field must refer to an AggregateClause with an entity before any property above is
			''' read. If it is Nothing, the first read throws a NullReferenceException and nothing
			''' is registered.
			''' </summary>
			Private _clause as AggregateClause
#End If
		End Class
		#End If
		#End Region

	End Class
#End Region

End Class
