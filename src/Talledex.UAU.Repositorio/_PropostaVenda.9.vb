' Names the columns of one record, all ending in _pven, and keeps a field handle for each of them
' so the code of this entity can read and write them. ColumnNames supplies each column name as a
' string constant. The private MyFields class stores a matching UAUADODB.Field reference under the
' same name with a leading underscore, in the same order as the constants. The class is
' MustInherit, so it is used only through a derived type. MyFields is Private, so only code inside
' _PropostaVenda can reach those handles. Nothing here opens a connection or moves data: the
' members only name columns and hold the field references that other code assigns.
Partial Public MustInherit Class _PropostaVenda
	Inherits Talledex.UAU.DAL.SqlClientEntity


	#Region " Nested Class ColumnNames "

	''' <summary>
	''' ComVisible(false) keeps ColumnNames hidden from COM clients even when the assembly as a
	''' whole is COM-visible, so only .NET code sees these constants.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	 Public class ColumnNames
		''' <summary>
		''' Every constant here holds a string spelled exactly like its own identifier, so
		''' ColumnNames.NumProp_pven evaluates to "NumProp_pven". Because these are Const members,
		''' the compiler copies each literal into every assembly that uses it. A changed value
		''' therefore reaches other assemblies only after they are recompiled.
		''' </summary>
		Public Const NumProp_pven As String = "NumProp_pven"
		Public Const Empresa_pven As String = "Empresa_pven"
		Public Const Obra_pven As String = "Obra_pven"
		Public Const NumPptCliente_pven As String = "NumPptCliente_pven"
		Public Const CodPesVendedor_pven As String = "CodPesVendedor_pven"
		Public Const ValorTot_pven As String = "ValorTot_pven"
		''' <summary>
		''' Worked pairing: ColumnNames.Juros_pven is the text "Juros_pven". The matching handle is
		''' MyFields.Juros_pven, backed by _Juros_pven. The same stem links the column name, the
		''' backing variable and the property.
		''' </summary>
		Public Const Juros_pven As String = "Juros_pven"
		Public Const Multa_pven As String = "Multa_pven"
		Public Const Desconto_pven As String = "Desconto_pven"
		Public Const Acrescimo_pven As String = "Acrescimo_pven"
		Public Const Periodo_pven As String = "Periodo_pven"
		Public Const UsrCad_pven As String = "UsrCad_pven"
		Public Const DataCad_pven As String = "DataCad_pven"
		Public Const UsrAprov_pven As String = "UsrAprov_pven"
		Public Const DataAprov_pven As String = "DataAprov_pven"
		Public Const UsrCancel_pven As String = "UsrCancel_pven"
		Public Const DataCancel_pven As String = "DataCancel_pven"
		Public Const UsrConf_pven As String = "UsrConf_pven"
		Public Const DataConf_pven As String = "DataConf_pven"
		''' <summary>
		''' StatusAprov_pven and Status_pven on the next line are two distinct column names. Neither
		''' is a prefix match that code may treat as the other.
		''' </summary>
		Public Const StatusAprov_pven As String = "StatusAprov_pven"
		Public Const Status_pven As String = "Status_pven"
		Public Const PlanoIndexador_pven As String = "PlanoIndexador_pven"
		Public Const JurContrato_pven As String = "JurContrato_pven"
		Public Const Adiantamento_pven As String = "Adiantamento_pven"
		Public Const ReajusteAnual_pven As String = "ReajusteAnual_pven"
		Public Const GerarResiduo_pven As String = "GerarResiduo_pven"
		Public Const CarenciaAtraso_pven As String = "CarenciaAtraso_pven"
		Public Const RetroagirIdx_pven As String = "RetroagirIdx_pven"
		Public Const DataBaseResiduo_pven As String = "DataBaseResiduo_pven"
		Public Const CorrecaoAtr_pven As String = "CorrecaoAtr_pven"
		Public Const CorrecaoProRata_pven As String = "CorrecaoProRata_pven"
		Public Const CobrarTaxaBol_pven As String = "CobrarTaxaBol_pven"
		Public Const ValProvisaoCurto_pven As String = "ValProvisaoCurto_pven"
		Public Const ValProvisaoLongo_pven As String = "ValProvisaoLongo_pven"
		Public Const CarenciaAtrasoCorrecao_pven As String = "CarenciaAtrasoCorrecao_pven"
		Public Const AntecipaCorrecao_pven As String = "AntecipaCorrecao_pven"
		Public Const CobrarJurosRecPosChave_pven As String = "CobrarJurosRecPosChave_pven"
		Public Const TipoVenda_pven As String = "TipoVenda_pven"
		Public Const CodDvg_pven As String = "CodDvg_pven"
		Public Const NumFin_pven As String = "NumFin_pven"
		Public Const CodHrq_pven As String = "CodHrq_pven"
		Public Const NumComissao_pven As String = "NumComissao_pven"
		Public Const Obs_pven As String = "Obs_pven"
		Public Const MultaFracionada_pven As String = "MultaFracionada_pven"
		Public Const AntecipaJurosLinear_pven As String = "AntecipaJurosLinear_pven"
		Public Const PeriodoMesReajuste_pven As String = "PeriodoMesReajuste_pven"
		Public Const DataProposta_pven As String = "DataProposta_pven"
		Public Const ZerarCorrecaoNegativa_pven As String = "ZerarCorrecaoNegativa_pven"
		Public Const JuroAtrasoMensal_pven As String = "JuroAtrasoMensal_pven"
		Public Const CorrecaoCrescente_pven As String = "CorrecaoCrescente_pven"
		Public Const CorrecaoAtrasoPerson_pven As String = "CorrecaoAtrasoPerson_pven"
		Public Const JurosAnual_pven As String = "JurosAnual_pven"
		Public Const PeriodoMesJuros_pven As String = "PeriodoMesJuros_pven"
		Public Const AnteciparCorrecaoProxPer_pven As String = "AnteciparCorrecaoProxPer_pven"
		Public Const Anexos_pven As String = "Anexos_pven"
		Public Const PorcOportunidade_pven As String = "PorcOportunidade_pven"
		Public Const AteHabiteSe_pven As String = "AteHabiteSe_pven"
		''' <summary>
		''' RET_pven keeps its upper-case stem exactly as written. Renaming it means renaming
		''' _RET_pven as well, so the one-to-one naming between the constants and the MyFields
		''' variables holds.
		''' </summary>
		Public Const RET_pven As String = "RET_pven"
		Public Const NumRet_pven As String = "NumRet_pven"
		Public Const NumCsf_pven As String = "NumCsf_pven"
		Public Const DataIniContrato_pven As String = "DataIniContrato_pven"
		Public Const DataFimContrato_pven As String = "DataFimContrato_pven"
		Public Const TipoFianca_pven As String = "TipoFianca_pven"
		Public Const Txt1Fianca_pven As String = "Txt1Fianca_pven"
		Public Const Txt2Fianca_pven As String = "Txt2Fianca_pven"
		Public Const Txt3Fianca_pven As String = "Txt3Fianca_pven"
		Public Const DataFianca_pven As String = "DataFianca_pven"
		Public Const ValFianca_pven As String = "ValFianca_pven"
		Public Const NomeSegIncendio_pven As String = "NomeSegIncendio_pven"
		Public Const ApoliceSegIncendio_pven As String = "ApoliceSegIncendio_pven"
		Public Const ValSegIncendio_pven As String = "ValSegIncendio_pven"
		Public Const DataVencSegIncendio_pven As String = "DataVencSegIncendio_pven"
		Public Const ContratoCEF_pven As String = "ContratoCEF_pven"
		Public Const HistLanc_pven As String = "HistLanc_pven"
		Public Const HistLancRec_pven As String = "HistLancRec_pven"
		Public Const HistLancJurosCorrecao_pven As String = "HistLancJurosCorrecao_pven"
		Public Const SPEDPisCofins_pven As String = "SPEDPisCofins_pven"
		Public Const Atividade_pven As String = "Atividade_pven"
		Public Const DiaRepasse_pven As String = "DiaRepasse_pven"
		Public Const CobrarImposto_pven As String = "CobrarImposto_pven"
		Public Const CobrarTaxaAdm_pven As String = "CobrarTaxaAdm_pven"
		Public Const NumPcb_pven As String = "NumPcb_pven"
		Public Const UtilizarDescUltimaParc_pven As String = "UtilizarDescUltimaParc_pven"
		Public Const TipoContrato_pven As String = "TipoContrato_pven"
		Public Const MetodoAmortizacao_pven As String = "MetodoAmortizacao_pven"
		''' <summary>
		''' IndicPrecoPreObra_pven and the next constant, IndicePrecoPosObra_pven, spell their stems
		''' differently ("Indic" versus "Indice"). Copy each one exactly rather than deriving one
		''' name from the other.
		''' </summary>
		Public Const IndicPrecoPreObra_pven As String = "IndicPrecoPreObra_pven"
		Public Const IndicePrecoPosObra_pven As String = "IndicePrecoPosObra_pven"
		Public Const JurosAnualPercent_pven As String = "JurosAnualPercent_pven"
		Public Const AplicacaoJuros_pven As String = "AplicacaoJuros_pven"
		''' <summary>
		''' This is the last of 90 constants. A new column needs a constant here and a backing
		''' variable at the same position in MyFields, so the two lists stay aligned one to one.
		''' </summary>
		Public Const TermoReserva_pven As String = "TermoReserva_pven"
		
	End Class
	
	#End Region	

	Partial Private class MyFields
		''' <summary>
		''' There are ninety private variables, one for each ColumnNames constant and in the same
		''' order. Each is named like its constant with a leading underscore. Each holds a
		''' UAUADODB.Field object rather than a column value, so any value is read or written
		''' through that object.
		''' </summary>
		private _NumProp_pven as UAUADODB.Field
		private _Empresa_pven as UAUADODB.Field
		private _Obra_pven as UAUADODB.Field
		private _NumPptCliente_pven as UAUADODB.Field
		private _CodPesVendedor_pven as UAUADODB.Field
		private _ValorTot_pven as UAUADODB.Field
		private _Juros_pven as UAUADODB.Field
		private _Multa_pven as UAUADODB.Field
		private _Desconto_pven as UAUADODB.Field
		private _Acrescimo_pven as UAUADODB.Field
		private _Periodo_pven as UAUADODB.Field
		private _UsrCad_pven as UAUADODB.Field
		private _DataCad_pven as UAUADODB.Field
		private _UsrAprov_pven as UAUADODB.Field
		private _DataAprov_pven as UAUADODB.Field
		private _UsrCancel_pven as UAUADODB.Field
		private _DataCancel_pven as UAUADODB.Field
		private _UsrConf_pven as UAUADODB.Field
		private _DataConf_pven as UAUADODB.Field
		private _StatusAprov_pven as UAUADODB.Field
		private _Status_pven as UAUADODB.Field
		private _PlanoIndexador_pven as UAUADODB.Field
		private _JurContrato_pven as UAUADODB.Field
		private _Adiantamento_pven as UAUADODB.Field
		private _ReajusteAnual_pven as UAUADODB.Field
		private _GerarResiduo_pven as UAUADODB.Field
		private _CarenciaAtraso_pven as UAUADODB.Field
		private _RetroagirIdx_pven as UAUADODB.Field
		private _DataBaseResiduo_pven as UAUADODB.Field
		private _CorrecaoAtr_pven as UAUADODB.Field
		private _CorrecaoProRata_pven as UAUADODB.Field
		private _CobrarTaxaBol_pven as UAUADODB.Field
		''' <summary>
		''' _ValProvisaoCurto_pven and _ValProvisaoLongo_pven on the next line are independent
		''' references. Assigning one never touches the other.
		''' </summary>
		private _ValProvisaoCurto_pven as UAUADODB.Field
		private _ValProvisaoLongo_pven as UAUADODB.Field
		private _CarenciaAtrasoCorrecao_pven as UAUADODB.Field
		private _AntecipaCorrecao_pven as UAUADODB.Field
		private _CobrarJurosRecPosChave_pven as UAUADODB.Field
		private _TipoVenda_pven as UAUADODB.Field
		private _CodDvg_pven as UAUADODB.Field
		private _NumFin_pven as UAUADODB.Field
		private _CodHrq_pven as UAUADODB.Field
		private _NumComissao_pven as UAUADODB.Field
		private _Obs_pven as UAUADODB.Field
		private _MultaFracionada_pven as UAUADODB.Field
		private _AntecipaJurosLinear_pven as UAUADODB.Field
		private _PeriodoMesReajuste_pven as UAUADODB.Field
		private _DataProposta_pven as UAUADODB.Field
		private _ZerarCorrecaoNegativa_pven as UAUADODB.Field
		private _JuroAtrasoMensal_pven as UAUADODB.Field
		private _CorrecaoCrescente_pven as UAUADODB.Field
		private _CorrecaoAtrasoPerson_pven as UAUADODB.Field
		private _JurosAnual_pven as UAUADODB.Field
		private _PeriodoMesJuros_pven as UAUADODB.Field
		private _AnteciparCorrecaoProxPer_pven as UAUADODB.Field
		private _Anexos_pven as UAUADODB.Field
		private _PorcOportunidade_pven as UAUADODB.Field
		private _AteHabiteSe_pven as UAUADODB.Field
		private _RET_pven as UAUADODB.Field
		private _NumRet_pven as UAUADODB.Field
		private _NumCsf_pven as UAUADODB.Field
		private _DataIniContrato_pven as UAUADODB.Field
		private _DataFimContrato_pven as UAUADODB.Field
		private _TipoFianca_pven as UAUADODB.Field
		private _Txt1Fianca_pven as UAUADODB.Field
		private _Txt2Fianca_pven as UAUADODB.Field
		private _Txt3Fianca_pven as UAUADODB.Field
		private _DataFianca_pven as UAUADODB.Field
		private _ValFianca_pven as UAUADODB.Field
		private _NomeSegIncendio_pven as UAUADODB.Field
		private _ApoliceSegIncendio_pven as UAUADODB.Field
		private _ValSegIncendio_pven as UAUADODB.Field
		private _DataVencSegIncendio_pven as UAUADODB.Field
		private _ContratoCEF_pven as UAUADODB.Field
		private _HistLanc_pven as UAUADODB.Field
		private _HistLancRec_pven as UAUADODB.Field
		private _HistLancJurosCorrecao_pven as UAUADODB.Field
		private _SPEDPisCofins_pven as UAUADODB.Field
		private _Atividade_pven as UAUADODB.Field
		private _DiaRepasse_pven as UAUADODB.Field
		private _CobrarImposto_pven as UAUADODB.Field
		private _CobrarTaxaAdm_pven as UAUADODB.Field
		private _NumPcb_pven as UAUADODB.Field
		private _UtilizarDescUltimaParc_pven as UAUADODB.Field
		private _TipoContrato_pven as UAUADODB.Field
		private _MetodoAmortizacao_pven as UAUADODB.Field
		private _IndicPrecoPreObra_pven as UAUADODB.Field
		private _IndicePrecoPosObra_pven as UAUADODB.Field
		private _JurosAnualPercent_pven as UAUADODB.Field
		private _AplicacaoJuros_pven as UAUADODB.Field
		''' <summary>
		''' This last backing variable pairs with ColumnNames.TermoReserva_pven. Like every variable
		''' above, it keeps the type's default until code in the enclosing class assigns it.
		''' </summary>
		private _TermoReserva_pven as UAUADODB.Field
		
		
		''' <summary>
		''' Every property shown in MyFields has this shape: Get returns the backing variable and
		''' Set replaces it. There is no validation, null check, conversion or notification. The
		''' next Get returns whatever was last assigned, Nothing included.
		''' </summary>
		public Property NumProp_pven as UAUADODB.Field
			Get
				Return Me._NumProp_pven
			End Get
			Set(value as UAUADODB.Field)
				' The setter overwrites the previous reference outright. The old Field is not
				' closed or released here, so cleaning it up is left to whoever created it.
				Me._NumProp_pven = value
			End Set
		End Property
		
		public Property Empresa_pven as UAUADODB.Field
			Get
				Return Me._Empresa_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._Empresa_pven = value
			End Set
		End Property
		
		public Property Obra_pven as UAUADODB.Field
			Get
				Return Me._Obra_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._Obra_pven = value
			End Set
		End Property
		
		public Property NumPptCliente_pven as UAUADODB.Field
			Get
				Return Me._NumPptCliente_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._NumPptCliente_pven = value
			End Set
		End Property
		
		public Property CodPesVendedor_pven as UAUADODB.Field
			Get
				Return Me._CodPesVendedor_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._CodPesVendedor_pven = value
			End Set
		End Property
		
		''' <summary>
		''' ValorTot_pven is backed by _ValorTot_pven and named like ColumnNames.ValorTot_pven. Code
		''' can therefore match a property to its column by the identical name.
		''' </summary>
		public Property ValorTot_pven as UAUADODB.Field
			Get
				Return Me._ValorTot_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._ValorTot_pven = value
			End Set
		End Property
		
		public Property Juros_pven as UAUADODB.Field
			Get
				Return Me._Juros_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._Juros_pven = value
			End Set
		End Property
		
		public Property Multa_pven as UAUADODB.Field
			Get
				Return Me._Multa_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._Multa_pven = value
			End Set
		End Property
		
		public Property Desconto_pven as UAUADODB.Field
			Get
				Return Me._Desconto_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._Desconto_pven = value
			End Set
		End Property
		
		public Property Acrescimo_pven as UAUADODB.Field
			Get
				Return Me._Acrescimo_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._Acrescimo_pven = value
			End Set
		End Property
		
		public Property Periodo_pven as UAUADODB.Field
			Get
				Return Me._Periodo_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._Periodo_pven = value
			End Set
		End Property
		
		''' <summary>
		''' UsrCad_pven, UsrAprov_pven, UsrCancel_pven and UsrConf_pven each have their own backing
		''' variable. Nothing here ties one of them to its Data counterpart, so keeping each pair
		''' consistent is up to the code that assigns them.
		''' </summary>
		public Property UsrCad_pven as UAUADODB.Field
			Get
				Return Me._UsrCad_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._UsrCad_pven = value
			End Set
		End Property
		
		''' <summary>
		''' The property hands back only the Field object. Any date conversion or handling of an
		''' empty value happens in the code that reads the Field, not here.
		''' </summary>
		public Property DataCad_pven as UAUADODB.Field
			Get
				Return Me._DataCad_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._DataCad_pven = value
			End Set
		End Property
		
		public Property UsrAprov_pven as UAUADODB.Field
			Get
				Return Me._UsrAprov_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._UsrAprov_pven = value
			End Set
		End Property
		
		public Property DataAprov_pven as UAUADODB.Field
			Get
				Return Me._DataAprov_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._DataAprov_pven = value
			End Set
		End Property
		
		public Property UsrCancel_pven as UAUADODB.Field
			Get
				Return Me._UsrCancel_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._UsrCancel_pven = value
			End Set
		End Property
		
		public Property DataCancel_pven as UAUADODB.Field
			Get
				Return Me._DataCancel_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._DataCancel_pven = value
			End Set
		End Property
		
		public Property UsrConf_pven as UAUADODB.Field
			Get
				Return Me._UsrConf_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._UsrConf_pven = value
			End Set
		End Property
		
		public Property DataConf_pven as UAUADODB.Field
			Get
				Return Me._DataConf_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._DataConf_pven = value
			End Set
		End Property
		
		public Property StatusAprov_pven as UAUADODB.Field
			Get
				Return Me._StatusAprov_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._StatusAprov_pven = value
			End Set
		End Property
		
		''' <summary>
		''' Status_pven and StatusAprov_pven above are separate references. Assigning a Field to one
		''' leaves the other exactly as it was.
		''' </summary>
		public Property Status_pven as UAUADODB.Field
			Get
				Return Me._Status_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._Status_pven = value
			End Set
		End Property
		
		public Property PlanoIndexador_pven as UAUADODB.Field
			Get
				Return Me._PlanoIndexador_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._PlanoIndexador_pven = value
			End Set
		End Property
		
		public Property JurContrato_pven as UAUADODB.Field
			Get
				Return Me._JurContrato_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._JurContrato_pven = value
			End Set
		End Property
		
		public Property Adiantamento_pven as UAUADODB.Field
			Get
				Return Me._Adiantamento_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._Adiantamento_pven = value
			End Set
		End Property
		
		public Property ReajusteAnual_pven as UAUADODB.Field
			Get
				Return Me._ReajusteAnual_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._ReajusteAnual_pven = value
			End Set
		End Property
		
		public Property GerarResiduo_pven as UAUADODB.Field
			Get
				Return Me._GerarResiduo_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._GerarResiduo_pven = value
			End Set
		End Property
		
		''' <summary>
		''' CarenciaAtraso_pven and CarenciaAtrasoCorrecao_pven further down have separate backing
		''' variables, so setting one has no effect on the other.
		''' </summary>
		public Property CarenciaAtraso_pven as UAUADODB.Field
			Get
				Return Me._CarenciaAtraso_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._CarenciaAtraso_pven = value
			End Set
		End Property
		
		public Property RetroagirIdx_pven as UAUADODB.Field
			Get
				Return Me._RetroagirIdx_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._RetroagirIdx_pven = value
			End Set
		End Property
		
		public Property DataBaseResiduo_pven as UAUADODB.Field
			Get
				Return Me._DataBaseResiduo_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._DataBaseResiduo_pven = value
			End Set
		End Property
		
		public Property CorrecaoAtr_pven as UAUADODB.Field
			Get
				Return Me._CorrecaoAtr_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._CorrecaoAtr_pven = value
			End Set
		End Property
		
		public Property CorrecaoProRata_pven as UAUADODB.Field
			Get
				Return Me._CorrecaoProRata_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._CorrecaoProRata_pven = value
			End Set
		End Property
		
		public Property CobrarTaxaBol_pven as UAUADODB.Field
			Get
				Return Me._CobrarTaxaBol_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._CobrarTaxaBol_pven = value
			End Set
		End Property
		
		''' <summary>
		''' ValProvisaoCurto_pven is stored independently of ValProvisaoLongo_pven. Neither property
		''' computes anything from the other.
		''' </summary>
		public Property ValProvisaoCurto_pven as UAUADODB.Field
			Get
				Return Me._ValProvisaoCurto_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._ValProvisaoCurto_pven = value
			End Set
		End Property
		
		public Property ValProvisaoLongo_pven as UAUADODB.Field
			Get
				Return Me._ValProvisaoLongo_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._ValProvisaoLongo_pven = value
			End Set
		End Property
		
		public Property CarenciaAtrasoCorrecao_pven as UAUADODB.Field
			Get
				Return Me._CarenciaAtrasoCorrecao_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._CarenciaAtrasoCorrecao_pven = value
			End Set
		End Property
		
		public Property AntecipaCorrecao_pven as UAUADODB.Field
			Get
				Return Me._AntecipaCorrecao_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._AntecipaCorrecao_pven = value
			End Set
		End Property
		
		public Property CobrarJurosRecPosChave_pven as UAUADODB.Field
			Get
				Return Me._CobrarJurosRecPosChave_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._CobrarJurosRecPosChave_pven = value
			End Set
		End Property
		
		''' <summary>
		''' The Get returns the held reference unchanged. Reading it does not query the database and
		''' does not read the Field's value.
		''' </summary>
		public Property TipoVenda_pven as UAUADODB.Field
			Get
				Return Me._TipoVenda_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._TipoVenda_pven = value
			End Set
		End Property
		
		public Property CodDvg_pven as UAUADODB.Field
			Get
				Return Me._CodDvg_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._CodDvg_pven = value
			End Set
		End Property
		
		public Property NumFin_pven as UAUADODB.Field
			Get
				Return Me._NumFin_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._NumFin_pven = value
			End Set
		End Property
		
		public Property CodHrq_pven as UAUADODB.Field
			Get
				Return Me._CodHrq_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._CodHrq_pven = value
			End Set
		End Property
		
		public Property NumComissao_pven as UAUADODB.Field
			Get
				Return Me._NumComissao_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._NumComissao_pven = value
			End Set
		End Property
		
		''' <summary>
		''' If Obs_pven was never assigned, the Get returns the type's default. Callers must check
		''' it before dereferencing the Field.
		''' </summary>
		public Property Obs_pven as UAUADODB.Field
			Get
				Return Me._Obs_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._Obs_pven = value
			End Set
		End Property
		
		public Property MultaFracionada_pven as UAUADODB.Field
			Get
				Return Me._MultaFracionada_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._MultaFracionada_pven = value
			End Set
		End Property
		
		public Property AntecipaJurosLinear_pven as UAUADODB.Field
			Get
				Return Me._AntecipaJurosLinear_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._AntecipaJurosLinear_pven = value
			End Set
		End Property
		
		public Property PeriodoMesReajuste_pven as UAUADODB.Field
			Get
				Return Me._PeriodoMesReajuste_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._PeriodoMesReajuste_pven = value
			End Set
		End Property
		
		''' <summary>
		''' The Get has the same pass-through behaviour as the other properties. It involves no
		''' caching, so two successive reads return the same reference unless a Set happens between
		''' them.
		''' </summary>
		public Property DataProposta_pven as UAUADODB.Field
			Get
				Return Me._DataProposta_pven
			End Get
			Set(value as UAUADODB.Field)
				Me._DataProposta_pven = value
			End Set
		End Property
		
		''' <summary>
		''' ZerarCorrecaoNegativa_pven pairs with ColumnNames.ZerarCorrecaoNegativa_pven and
		''' _ZerarCorrecaoNegativa_pven through the same stem.
		''' </summary>
		public Property ZerarCorrecaoNegativa_pven as UAUADODB.Field
			Get
				Return Me._ZerarCorrecaoNegativa_pven
			End Get
			Set(value as UAUADODB.Field)
				' Replacing the reference here leaves the previous Field object itself unchanged.
				' Any other code still holding that object keeps working with it as before.
				Me._ZerarCorrecaoNegativa_pven = value
			End Set
		End Property
		
	End Class
	
End Class
