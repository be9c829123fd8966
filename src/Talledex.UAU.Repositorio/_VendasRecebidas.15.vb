' Lets callers build aggregate selections over this entity's columns: each AggregateClause
' property returns an AggregateParameter that is registered with the owning entity's Query. The
' clause keeps each parameter in a per-column _W field and asks its TearOff object to create it
' only on first read, so repeated reads of the same property register one parameter rather than
' several. TearOffAggregateParameter does the creating: each of its getters builds a new
' AggregateParameter from a column-name string and the matching Parameters member, then adds it to
' the query through its stored clause. AggregateClauseReset undoes both layers by clearing every
' cached field and then flushing the query's aggregate list, so the next read starts from an empty
' state.
#Region " Imports "
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
#End Region

Partial Public MustInherit Class _VendasRecebidas
	Inherits SqlClientEntity

#Region "Aggregate Clause"
	Partial Public Class AggregateClause

		''' <summary>
		''' Every property in this clause follows one pattern: check its private _W cache field,
		''' fill it from the TearOff getter of the same name on first use, and return the cached
		''' object. The TearOff getter registers a fresh parameter with the query each time it runs,
		''' so this cache is what limits registration to one per column between resets.
		''' </summary>
		Public ReadOnly Property DataCad_Vrec() As AggregateParameter
			Get
				' A Nothing field means no parameter for this column has been registered since the
				' clause was created or since the last AggregateClauseReset; only in that case is
				' TearOff consulted.
				If _DataCad_Vrec_W Is Nothing Then
					' Going through TearOff both creates the AggregateParameter and adds it to
					' _entity.Query, so this single assignment is the point where the column
					' enters the aggregate list.
					_DataCad_Vrec_W = TearOff.DataCad_Vrec
				End If
				' Later reads return this same instance. For example, reading DataCad_Vrec twice
				' yields one registered parameter and two references to it, and any setting a
				' caller applies on the first read is still present on the second.
				Return _DataCad_Vrec_W
			End Get
		End Property

		Public ReadOnly Property AlmoxCentral_Vrec() As AggregateParameter
			Get
				If _AlmoxCentral_Vrec_W Is Nothing Then
					_AlmoxCentral_Vrec_W = TearOff.AlmoxCentral_Vrec
				End If
				Return _AlmoxCentral_Vrec_W
			End Get
		End Property

		Public ReadOnly Property ObraFiscal_Vrec() As AggregateParameter
			Get
				If _ObraFiscal_Vrec_W Is Nothing Then
					_ObraFiscal_Vrec_W = TearOff.ObraFiscal_Vrec
				End If
				Return _ObraFiscal_Vrec_W
			End Get
		End Property

		Public ReadOnly Property TipoVenda_VRec() As AggregateParameter
			Get
				If _TipoVenda_VRec_W Is Nothing Then
					_TipoVenda_VRec_W = TearOff.TipoVenda_VRec
				End If
				Return _TipoVenda_VRec_W
			End Get
		End Property

		Public ReadOnly Property DiaRepasse_VRec() As AggregateParameter
			Get
				If _DiaRepasse_VRec_W Is Nothing Then
					_DiaRepasse_VRec_W = TearOff.DiaRepasse_VRec
				End If
				Return _DiaRepasse_VRec_W
			End Get
		End Property

		Public ReadOnly Property ValProvisaoCurto_Vrec() As AggregateParameter
			Get
				If _ValProvisaoCurto_Vrec_W Is Nothing Then
					_ValProvisaoCurto_Vrec_W = TearOff.ValProvisaoCurto_Vrec
				End If
				Return _ValProvisaoCurto_Vrec_W
			End Get
		End Property

		''' <summary>
		''' VB identifiers are case-insensitive, so the mixed Vrec, VRec and vrec suffixes across
		''' these members do not create distinct fields or clashes; what matters is that each cache
		''' field is also cleared in AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property ValProvisaoLongo_VRec() As AggregateParameter
			Get
				If _ValProvisaoLongo_VRec_W Is Nothing Then
					_ValProvisaoLongo_VRec_W = TearOff.ValProvisaoLongo_VRec
				End If
				Return _ValProvisaoLongo_VRec_W
			End Get
		End Property

		Public ReadOnly Property CapProvisaoCurto_Vrec() As AggregateParameter
			Get
				If _CapProvisaoCurto_Vrec_W Is Nothing Then
					_CapProvisaoCurto_Vrec_W = TearOff.CapProvisaoCurto_Vrec
				End If
				Return _CapProvisaoCurto_Vrec_W
			End Get
		End Property

		Public ReadOnly Property CapProvisaoLongo_Vrec() As AggregateParameter
			Get
				If _CapProvisaoLongo_Vrec_W Is Nothing Then
					_CapProvisaoLongo_Vrec_W = TearOff.CapProvisaoLongo_Vrec
				End If
				Return _CapProvisaoLongo_Vrec_W
			End Get
		End Property

		Public ReadOnly Property CarenciaAtrasoCorrecao_Vrec() As AggregateParameter
			Get
				If _CarenciaAtrasoCorrecao_Vrec_W Is Nothing Then
					_CarenciaAtrasoCorrecao_Vrec_W = TearOff.CarenciaAtrasoCorrecao_Vrec
				End If
				Return _CarenciaAtrasoCorrecao_Vrec_W
			End Get
		End Property

		Public ReadOnly Property AntecipaCorrecao_Vrec() As AggregateParameter
			Get
				If _AntecipaCorrecao_Vrec_W Is Nothing Then
					_AntecipaCorrecao_Vrec_W = TearOff.AntecipaCorrecao_Vrec
				End If
				Return _AntecipaCorrecao_Vrec_W
			End Get
		End Property

		Public ReadOnly Property CobrarJurosRecPosChave_Vrec() As AggregateParameter
			Get
				If _CobrarJurosRecPosChave_Vrec_W Is Nothing Then
					_CobrarJurosRecPosChave_Vrec_W = TearOff.CobrarJurosRecPosChave_Vrec
				End If
				Return _CobrarJurosRecPosChave_Vrec_W
			End Get
		End Property

		Public ReadOnly Property DataIniContrato_Vrec() As AggregateParameter
			Get
				If _DataIniContrato_Vrec_W Is Nothing Then
					_DataIniContrato_Vrec_W = TearOff.DataIniContrato_Vrec
				End If
				Return _DataIniContrato_Vrec_W
			End Get
		End Property

		Public ReadOnly Property DataFimContrato_Vrec() As AggregateParameter
			Get
				If _DataFimContrato_Vrec_W Is Nothing Then
					_DataFimContrato_Vrec_W = TearOff.DataFimContrato_Vrec
				End If
				Return _DataFimContrato_Vrec_W
			End Get
		End Property

		Public ReadOnly Property TipoFianca_vrec() As AggregateParameter
			Get
				If _TipoFianca_vrec_W Is Nothing Then
					_TipoFianca_vrec_W = TearOff.TipoFianca_vrec
				End If
				Return _TipoFianca_vrec_W
			End Get
		End Property

		Public ReadOnly Property Txt1Fianca_vrec() As AggregateParameter
			Get
				If _Txt1Fianca_vrec_W Is Nothing Then
					_Txt1Fianca_vrec_W = TearOff.Txt1Fianca_vrec
				End If
				Return _Txt1Fianca_vrec_W
			End Get
		End Property

		Public ReadOnly Property Txt2Fianca_vrec() As AggregateParameter
			Get
				If _Txt2Fianca_vrec_W Is Nothing Then
					_Txt2Fianca_vrec_W = TearOff.Txt2Fianca_vrec
				End If
				Return _Txt2Fianca_vrec_W
			End Get
		End Property

		Public ReadOnly Property Txt3Fianca_vrec() As AggregateParameter
			Get
				If _Txt3Fianca_vrec_W Is Nothing Then
					_Txt3Fianca_vrec_W = TearOff.Txt3Fianca_vrec
				End If
				Return _Txt3Fianca_vrec_W
			End Get
		End Property

		Public ReadOnly Property DataFianca_vrec() As AggregateParameter
			Get
				If _DataFianca_vrec_W Is Nothing Then
					_DataFianca_vrec_W = TearOff.DataFianca_vrec
				End If
				Return _DataFianca_vrec_W
			End Get
		End Property

		Public ReadOnly Property ValFianca_vrec() As AggregateParameter
			Get
				If _ValFianca_vrec_W Is Nothing Then
					_ValFianca_vrec_W = TearOff.ValFianca_vrec
				End If
				Return _ValFianca_vrec_W
			End Get
		End Property

		Public ReadOnly Property NomeSegIncendio_vrec() As AggregateParameter
			Get
				If _NomeSegIncendio_vrec_W Is Nothing Then
					_NomeSegIncendio_vrec_W = TearOff.NomeSegIncendio_vrec
				End If
				Return _NomeSegIncendio_vrec_W
			End Get
		End Property

		Public ReadOnly Property ApoliceSegIncendio_vrec() As AggregateParameter
			Get
				If _ApoliceSegIncendio_vrec_W Is Nothing Then
					_ApoliceSegIncendio_vrec_W = TearOff.ApoliceSegIncendio_vrec
				End If
				Return _ApoliceSegIncendio_vrec_W
			End Get
		End Property

		Public ReadOnly Property ValSegIncendio_vrec() As AggregateParameter
			Get
				If _ValSegIncendio_vrec_W Is Nothing Then
					_ValSegIncendio_vrec_W = TearOff.ValSegIncendio_vrec
				End If
				Return _ValSegIncendio_vrec_W
			End Get
		End Property

		Public ReadOnly Property DataVencSegIncendio_vrec() As AggregateParameter
			Get
				If _DataVencSegIncendio_vrec_W Is Nothing Then
					_DataVencSegIncendio_vrec_W = TearOff.DataVencSegIncendio_vrec
				End If
				Return _DataVencSegIncendio_vrec_W
			End Get
		End Property

		''' <summary>
		''' Each getter checks only its own field, so parameters for different columns are created
		''' and registered independently, in the order their properties are first read.
		''' </summary>
		Public ReadOnly Property MultaFracionada_Vrec() As AggregateParameter
			Get
				If _MultaFracionada_Vrec_W Is Nothing Then
					_MultaFracionada_Vrec_W = TearOff.MultaFracionada_Vrec
				End If
				Return _MultaFracionada_Vrec_W
			End Get
		End Property

		Public ReadOnly Property AntecipaJurosLinear_vrec() As AggregateParameter
			Get
				If _AntecipaJurosLinear_vrec_W Is Nothing Then
					_AntecipaJurosLinear_vrec_W = TearOff.AntecipaJurosLinear_vrec
				End If
				Return _AntecipaJurosLinear_vrec_W
			End Get
		End Property

		Public ReadOnly Property ValDescontoImposto_vrec() As AggregateParameter
			Get
				If _ValDescontoImposto_vrec_W Is Nothing Then
					_ValDescontoImposto_vrec_W = TearOff.ValDescontoImposto_vrec
				End If
				Return _ValDescontoImposto_vrec_W
			End Get
		End Property

		Public ReadOnly Property PeriodoMesReajuste_vrec() As AggregateParameter
			Get
				If _PeriodoMesReajuste_vrec_W Is Nothing Then
					_PeriodoMesReajuste_vrec_W = TearOff.PeriodoMesReajuste_vrec
				End If
				Return _PeriodoMesReajuste_vrec_W
			End Get
		End Property

		Public ReadOnly Property HistLanc_vrec() As AggregateParameter
			Get
				If _HistLanc_vrec_W Is Nothing Then
					_HistLanc_vrec_W = TearOff.HistLanc_vrec
				End If
				Return _HistLanc_vrec_W
			End Get
		End Property

		Public ReadOnly Property HistLancRec_vrec() As AggregateParameter
			Get
				If _HistLancRec_vrec_W Is Nothing Then
					_HistLancRec_vrec_W = TearOff.HistLancRec_vrec
				End If
				Return _HistLancRec_vrec_W
			End Get
		End Property

		Public ReadOnly Property HistLancJurosCorrecao_vrec() As AggregateParameter
			Get
				If _HistLancJurosCorrecao_vrec_W Is Nothing Then
					_HistLancJurosCorrecao_vrec_W = TearOff.HistLancJurosCorrecao_vrec
				End If
				Return _HistLancJurosCorrecao_vrec_W
			End Get
		End Property

		''' <summary>
		''' Apart from AggregateClauseReset, nothing here sets these fields back to Nothing, so a
		''' parameter registered by this read stays in place for every later use of the same clause
		''' until a reset.
		''' </summary>
		Public ReadOnly Property ZerarCorrecaoNegativa_vrec() As AggregateParameter
			Get
				If _ZerarCorrecaoNegativa_vrec_W Is Nothing Then
					_ZerarCorrecaoNegativa_vrec_W = TearOff.ZerarCorrecaoNegativa_vrec
				End If
				Return _ZerarCorrecaoNegativa_vrec_W
			End Get
		End Property

		Public ReadOnly Property JuroAtrasoMensal_vrec() As AggregateParameter
			Get
				If _JuroAtrasoMensal_vrec_W Is Nothing Then
					_JuroAtrasoMensal_vrec_W = TearOff.JuroAtrasoMensal_vrec
				End If
				Return _JuroAtrasoMensal_vrec_W
			End Get
		End Property

		Public ReadOnly Property CorrecaoCrescente_VRec() As AggregateParameter
			Get
				If _CorrecaoCrescente_VRec_W Is Nothing Then
					_CorrecaoCrescente_VRec_W = TearOff.CorrecaoCrescente_VRec
				End If
				Return _CorrecaoCrescente_VRec_W
			End Get
		End Property

		Public ReadOnly Property SPEDPisCofins_vrec() As AggregateParameter
			Get
				If _SPEDPisCofins_vrec_W Is Nothing Then
					_SPEDPisCofins_vrec_W = TearOff.SPEDPisCofins_vrec
				End If
				Return _SPEDPisCofins_vrec_W
			End Get
		End Property

		Public ReadOnly Property CorrecaoAtrasoPerson_vrec() As AggregateParameter
			Get
				If _CorrecaoAtrasoPerson_vrec_W Is Nothing Then
					_CorrecaoAtrasoPerson_vrec_W = TearOff.CorrecaoAtrasoPerson_vrec
				End If
				Return _CorrecaoAtrasoPerson_vrec_W
			End Get
		End Property

		Public ReadOnly Property ContratoCEF_vrec() As AggregateParameter
			Get
				If _ContratoCEF_vrec_W Is Nothing Then
					_ContratoCEF_vrec_W = TearOff.ContratoCEF_vrec
				End If
				Return _ContratoCEF_vrec_W
			End Get
		End Property


		''' <summary>
		''' Adding a column to this clause needs three matching pieces: a cache field, a getter like
		''' this one, and a Nothing assignment in AggregateClauseReset. A getter whose field is left
		''' out of the reset keeps returning a parameter that the query no longer holds after the
		''' flush.
		''' </summary>
		Public ReadOnly Property Atividade_vrec() As AggregateParameter
			Get
				If _Atividade_vrec_W Is Nothing Then
					_Atividade_vrec_W = TearOff.Atividade_vrec
				End If
				Return _Atividade_vrec_W
			End Get
		End Property


		Public ReadOnly Property ValProvisaoCurtoBaixa_vrec() As AggregateParameter
			Get
				If _ValProvisaoCurtoBaixa_vrec_W Is Nothing Then
					_ValProvisaoCurtoBaixa_vrec_W = TearOff.ValProvisaoCurtoBaixa_vrec
				End If
				Return _ValProvisaoCurtoBaixa_vrec_W
			End Get
		End Property


		Public ReadOnly Property ValProvisaoLongoBaixa_vrec() As AggregateParameter
			Get
				If _ValProvisaoLongoBaixa_vrec_W Is Nothing Then
					_ValProvisaoLongoBaixa_vrec_W = TearOff.ValProvisaoLongoBaixa_vrec
				End If
				Return _ValProvisaoLongoBaixa_vrec_W
			End Get
		End Property


		Public ReadOnly Property ValProvisaoCurtoCessao_vrec() As AggregateParameter
			Get
				If _ValProvisaoCurtoCessao_vrec_W Is Nothing Then
					_ValProvisaoCurtoCessao_vrec_W = TearOff.ValProvisaoCurtoCessao_vrec
				End If
				Return _ValProvisaoCurtoCessao_vrec_W
			End Get
		End Property


		Public ReadOnly Property ValProvisaoLongoCessao_vrec() As AggregateParameter
			Get
				If _ValProvisaoLongoCessao_vrec_W Is Nothing Then
					_ValProvisaoLongoCessao_vrec_W = TearOff.ValProvisaoLongoCessao_vrec
				End If
				Return _ValProvisaoLongoCessao_vrec_W
			End Get
		End Property


		''' <summary>
		''' The Baixa and Cessao variants are separate columns with separate cache fields, so
		''' reading one of them registers nothing for the others.
		''' </summary>
		Public ReadOnly Property CapProvisaoCurtoBaixa_vrec() As AggregateParameter
			Get
				If _CapProvisaoCurtoBaixa_vrec_W Is Nothing Then
					_CapProvisaoCurtoBaixa_vrec_W = TearOff.CapProvisaoCurtoBaixa_vrec
				End If
				Return _CapProvisaoCurtoBaixa_vrec_W
			End Get
		End Property


		Public ReadOnly Property CapProvisaoLongoBaixa_vrec() As AggregateParameter
			Get
				If _CapProvisaoLongoBaixa_vrec_W Is Nothing Then
					_CapProvisaoLongoBaixa_vrec_W = TearOff.CapProvisaoLongoBaixa_vrec
				End If
				Return _CapProvisaoLongoBaixa_vrec_W
			End Get
		End Property


		Public ReadOnly Property HistLancBaixaProvisao_vrec() As AggregateParameter
			Get
				If _HistLancBaixaProvisao_vrec_W Is Nothing Then
					_HistLancBaixaProvisao_vrec_W = TearOff.HistLancBaixaProvisao_vrec
				End If
				Return _HistLancBaixaProvisao_vrec_W
			End Get
		End Property


		Public ReadOnly Property Validador_vrec() As AggregateParameter
			Get
				If _Validador_vrec_W Is Nothing Then
					_Validador_vrec_W = TearOff.Validador_vrec
				End If
				Return _Validador_vrec_W
			End Get
		End Property


		Public ReadOnly Property JurosAnual_vrec() As AggregateParameter
			Get
				If _JurosAnual_vrec_W Is Nothing Then
					_JurosAnual_vrec_W = TearOff.JurosAnual_vrec
				End If
				Return _JurosAnual_vrec_W
			End Get
		End Property


		Public ReadOnly Property PeriodoMesJuros_vrec() As AggregateParameter
			Get
				If _PeriodoMesJuros_vrec_W Is Nothing Then
					_PeriodoMesJuros_vrec_W = TearOff.PeriodoMesJuros_vrec
				End If
				Return _PeriodoMesJuros_vrec_W
			End Get
		End Property

		''' <summary>
		''' Reading a property is what adds its column; constructing the clause registers nothing. A
		''' column therefore appears in the aggregate only if some code path touches its property.
		''' </summary>
		Public ReadOnly Property ValPrestServico_vrec() As AggregateParameter
			Get
				If _ValPrestServico_vrec_W Is Nothing Then
					_ValPrestServico_vrec_W = TearOff.ValPrestServico_vrec
				End If
				Return _ValPrestServico_vrec_W
			End Get
		End Property

		Public ReadOnly Property AnteciparCorrecaoProxPer_vrec() As AggregateParameter
			Get
				If _AnteciparCorrecaoProxPer_vrec_W Is Nothing Then
					_AnteciparCorrecaoProxPer_vrec_W = TearOff.AnteciparCorrecaoProxPer_vrec
				End If
				Return _AnteciparCorrecaoProxPer_vrec_W
			End Get
		End Property

		Public ReadOnly Property RET_vrec() As AggregateParameter
			Get
				If _RET_vrec_W Is Nothing Then
					_RET_vrec_W = TearOff.RET_vrec
				End If
				Return _RET_vrec_W
			End Get
		End Property

		Public ReadOnly Property NumRet_vrec() As AggregateParameter
			Get
				If _NumRet_vrec_W Is Nothing Then
					_NumRet_vrec_W = TearOff.NumRet_vrec
				End If
				Return _NumRet_vrec_W
			End Get
		End Property

		Public ReadOnly Property NumCsf_vrec() As AggregateParameter
			Get
				If _NumCsf_vrec_W Is Nothing Then
					_NumCsf_vrec_W = TearOff.NumCsf_vrec
				End If
				Return _NumCsf_vrec_W
			End Get
		End Property

		''' <summary>
		''' There is no per-column removal in this clause. To drop a single column after it has been
		''' read, reset the whole clause and then read again only the properties that should remain.
		''' </summary>
		Public ReadOnly Property UtilizarDescUltimaParc_vrec() As AggregateParameter
			Get
				If _UtilizarDescUltimaParc_vrec_W Is Nothing Then
					_UtilizarDescUltimaParc_vrec_W = TearOff.UtilizarDescUltimaParc_vrec
				End If
				Return _UtilizarDescUltimaParc_vrec_W
			End Get
		End Property

		''' <summary>
		''' Returns the clause to its unregistered state in two steps, and both are required.
		''' Clearing the fields alone would leave the old parameters in the query, and later reads
		''' would add duplicates beside them. Flushing alone would leave the getters returning
		''' cached objects that the query no longer holds. Example: read DataCad_Vrec, reset, then
		''' read it again; the second read builds and registers a new parameter, and the list holds
		''' exactly one entry for that column.
		''' </summary>
		Public Sub AggregateClauseReset()

			' Each assignment pairs with a cache field read by a lazy getter. The list must cover
			' every such field, or that getter keeps returning its old object after the flush
			' below.
			_Empresa_vrec_W = Nothing
			_Num_VRec_W = Nothing
			_Obra_VRec_W = Nothing
			_Contrato_VRec_W = Nothing
			_Vendedor_VRec_W = Nothing
			_Cliente_VRec_W = Nothing
			_ValorTot_VRec_W = Nothing
			_Juros_VRec_W = Nothing
			_Multa_VRec_W = Nothing
			_Desconto_VRec_W = Nothing
			_User_VRec_W = Nothing
			_IntExt_VRec_W = Nothing
			_Data_VRec_W = Nothing
			_Status_VRec_W = Nothing
			_UserStatus_VRec_W = Nothing
			_Acrescimo_VRec_W = Nothing
			_PlanoIndexador_VRec_W = Nothing
			_JurContrato_VRec_W = Nothing
			_Adiantamento_VRec_W = Nothing
			_StatusEscritura_VRec_W = Nothing
			_StatusCobranca_VRec_W = Nothing
			_VlrCorretagem_VRec_W = Nothing
			_VlrLiberarCorretor_VRec_W = Nothing
			_ReajusteAnual_VRec_W = Nothing
			_GerarResiduo_VRec_W = Nothing
			_CarenciaAtraso_VRec_W = Nothing
			_RetroagirIdx_VRec_W = Nothing
			_DataBaseResiduo_Vrec_W = Nothing
			_CorrecaoAtr_VRec_W = Nothing
			_CorrecaoProRata_VRec_W = Nothing
			_Anexos_Vrec_W = Nothing
			_DataCessao_Vrec_W = Nothing
			_DataCancel_Vrec_W = Nothing
			_CodDvg_Vrec_W = Nothing
			_NumFin_Vrec_W = Nothing
			_AniversarioContr_Vrec_W = Nothing
			_CobrarTaxaBol_Vrec_W = Nothing
			' From here down, the cleared fields back the lazy getters defined above in this
			' clause, listed in the same order.
			_DataCad_Vrec_W = Nothing
			_AlmoxCentral_Vrec_W = Nothing
			_ObraFiscal_Vrec_W = Nothing
			_TipoVenda_VRec_W = Nothing
			_DiaRepasse_VRec_W = Nothing
			_ValProvisaoCurto_Vrec_W = Nothing
			_ValProvisaoLongo_VRec_W = Nothing
			_CapProvisaoCurto_Vrec_W = Nothing
			_CapProvisaoLongo_Vrec_W = Nothing
			_CarenciaAtrasoCorrecao_Vrec_W = Nothing
			_AntecipaCorrecao_Vrec_W = Nothing
			_CobrarJurosRecPosChave_Vrec_W = Nothing
			_DataIniContrato_Vrec_W = Nothing
			_DataFimContrato_Vrec_W = Nothing
			_TipoFianca_vrec_W = Nothing
			_Txt1Fianca_vrec_W = Nothing
			_Txt2Fianca_vrec_W = Nothing
			_Txt3Fianca_vrec_W = Nothing
			_DataFianca_vrec_W = Nothing
			_ValFianca_vrec_W = Nothing
			_NomeSegIncendio_vrec_W = Nothing
			_ApoliceSegIncendio_vrec_W = Nothing
			_ValSegIncendio_vrec_W = Nothing
			_DataVencSegIncendio_vrec_W = Nothing
			_MultaFracionada_Vrec_W = Nothing
			_AntecipaJurosLinear_vrec_W = Nothing
			_ValDescontoImposto_vrec_W = Nothing
			_PeriodoMesReajuste_vrec_W = Nothing
			_HistLanc_vrec_W = Nothing
			_HistLancRec_vrec_W = Nothing
			_HistLancJurosCorrecao_vrec_W = Nothing
			_ZerarCorrecaoNegativa_vrec_W = Nothing
			_JuroAtrasoMensal_vrec_W = Nothing
			_CorrecaoCrescente_VRec_W = Nothing
			_SPEDPisCofins_vrec_W = Nothing
			_CorrecaoAtrasoPerson_vrec_W = Nothing
			_ContratoCEF_vrec_W = Nothing
			_Atividade_vrec_W = Nothing
			_ValProvisaoCurtoBaixa_vrec_W = Nothing
			_ValProvisaoLongoBaixa_vrec_W = Nothing
			_ValProvisaoCurtoCessao_vrec_W = Nothing
			_ValProvisaoLongoCessao_vrec_W = Nothing
			_CapProvisaoCurtoBaixa_vrec_W = Nothing
			_CapProvisaoLongoBaixa_vrec_W = Nothing
			_HistLancBaixaProvisao_vrec_W = Nothing
			_Validador_vrec_W = Nothing
			_JurosAnual_vrec_W = Nothing
			_PeriodoMesJuros_vrec_W = Nothing
			_ValPrestServico_vrec_W = Nothing
			_AnteciparCorrecaoProxPer_vrec_W = Nothing
			_RET_vrec_W = Nothing
			_NumRet_vrec_W = Nothing
			_NumCsf_vrec_W = Nothing
			_UtilizarDescUltimaParc_vrec_W = Nothing

			' The flush runs after the fields are cleared, so when the method returns, the cache
			' and the query's aggregate list are empty together. The query is reached through
			' _entity, the same route the TearOff getters use when they register.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		<ComVisible(False)>
		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' Creates the factory that AggregateClause reaches through TearOff. The clause passed
			''' in is kept in _clause and is the only route to the entity's Query, so passing
			''' Nothing makes every getter below throw a NullReferenceException when it dereferences
			''' _clause. The type is marked ComVisible(False), which keeps it out of COM type
			''' exposure.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Unlike the clause's properties, these getters keep no cache. Every read constructs a
			''' new AggregateParameter and appends it to the query, so reading Empresa_vrec here
			''' three times registers three parameters. Callers who want one registration per column
			''' should read through the AggregateClause properties instead.
			''' </summary>
			Public ReadOnly Property Empresa_vrec() As AggregateParameter
				Get
					' The parameter pairs the column name, given as a string literal, with the
					' Parameters member of the same name. Renaming a column means changing the
					' literal and the Parameters reference together, or the name and parameter
					' will disagree.
					Dim where As AggregateParameter = New AggregateParameter("Empresa_vrec", Parameters.Empresa_vrec)
					' Registration happens before the parameter is returned, so the query already
					' holds it even if the caller discards the result.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The clause stores this return value in its _W field, which is how the one
					' registered parameter is reused on later reads.
					Return where
				End Get
			End Property

			''' <summary>
			''' Each getter below repeats the same create, register and return sequence; only the
			''' column string and the Parameters member differ.
			''' </summary>
			Public ReadOnly Property Num_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Num_VRec", Parameters.Num_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Obra_VRec", Parameters.Obra_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Contrato_VRec", Parameters.Contrato_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Vendedor_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Vendedor_VRec", Parameters.Vendedor_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cliente_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Cliente_VRec", Parameters.Cliente_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTot_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorTot_VRec", Parameters.ValorTot_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Juros_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Juros_VRec", Parameters.Juros_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Multa_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Multa_VRec", Parameters.Multa_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Desconto_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Desconto_VRec", Parameters.Desconto_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property User_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("User_VRec", Parameters.User_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExt_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("IntExt_VRec", Parameters.IntExt_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Data_VRec", Parameters.Data_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Status_VRec", Parameters.Status_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UserStatus_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UserStatus_VRec", Parameters.UserStatus_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Acrescimo_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Acrescimo_VRec", Parameters.Acrescimo_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PlanoIndexador_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PlanoIndexador_VRec", Parameters.PlanoIndexador_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property JurContrato_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("JurContrato_VRec", Parameters.JurContrato_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Adiantamento_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Adiantamento_VRec", Parameters.Adiantamento_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusEscritura_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("StatusEscritura_VRec", Parameters.StatusEscritura_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusCobranca_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("StatusCobranca_VRec", Parameters.StatusCobranca_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' As with every getter here, the literal and the Parameters member must name the same
			''' column; a mismatch would pair one column's name with another column's parameter in
			''' the aggregate.
			''' </summary>
			Public ReadOnly Property VlrCorretagem_VRec() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("VlrCorretagem_VRec", Parameters.VlrCorretagem_VRec)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Set once in the constructor and never reassigned. The getters read
			''' _clause._entity.Query on every call instead of holding the query themselves, so each
			''' registration goes to whatever query the entity holds at that moment.
			''' </summary>
			Private _clause As AggregateClause
		End Class

	End Class
#End Region

End Class
