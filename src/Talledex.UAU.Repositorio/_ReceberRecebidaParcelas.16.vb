' Lets callers choose columns of this entity for aggregate queries: each AggregateClause property
' returns an AggregateParameter for one column and creates it on first use. Creation goes through
' the TearOff object. Each TearOffAggregateParameter getter builds a new AggregateParameter from
' the column name and its Parameters entry, and adds it to the owning entity's Query. The clause's
' backing fields ending in _W are shared state that keeps a column from being added twice.
' AggregateClauseReset clears those fields and flushes the query's aggregate parameters, so the
' next property read registers afresh.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ReceberRecebidaParcelas
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "AggregateClause"
	Partial Public Class AggregateClause

		''' <summary>
		''' Reads the column through a cached backing field. On the first read, TearOff creates the
		''' parameter and also adds it to the entity's query; later reads return the same cached
		''' object. Reading JurosParc_Prc three times therefore queues one aggregate, not three.
		''' </summary>
		Public ReadOnly Property JurosParc_Prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				' The Nothing test is the only guard against duplicate registration.
				' AggregateClauseReset puts the field back to Nothing, so the read after a reset
				' goes through TearOff again and adds a new parameter.
				If _JurosParc_Prc_W Is Nothing Then
					' Assigning the TearOff result to the field is what makes the caching work.
					' Returning the TearOff value without storing it would add a new aggregate to
					' the query on every read.
					_JurosParc_Prc_W = TearOff.JurosParc_Prc
				End If
				' The returned object is the one the tear-off added to the query, not a copy made
				' here. Setting options on it through this reference therefore changes the
				' aggregate the query will use.
				Return _JurosParc_Prc_W
			End Get
		End Property

		''' <summary>
		''' Follows the same cache-then-register path as JurosParc_Prc, with its own field
		''' _AmortParc_Prc_W. Each property has a separate field, so selecting one column never
		''' marks another as already registered.
		''' </summary>
		Public ReadOnly Property AmortParc_Prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _AmortParc_Prc_W Is Nothing Then
					_AmortParc_Prc_W = TearOff.AmortParc_Prc
				End If
				Return _AmortParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property GrupoIdx_Prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _GrupoIdx_Prc_W Is Nothing Then
					_GrupoIdx_Prc_W = TearOff.GrupoIdx_Prc
				End If
				Return _GrupoIdx_Prc_W
			End Get
		End Property

		''' <summary>
		''' Like the other members, this one only hands back a parameter object. Nothing in this
		''' getter queries the database or reads a value; the column is just queued on the entity's
		''' query.
		''' </summary>
		Public ReadOnly Property Data_Prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Data_Prc_W Is Nothing Then
					_Data_Prc_W = TearOff.Data_Prc
				End If
				Return _Data_Prc_W
			End Get
		End Property

		''' <summary>
		''' If a caller reads DataCad_ven and then Data_ven, the query holds two aggregate
		''' parameters, one per column, in that order of first access. Reading either again adds
		''' nothing.
		''' </summary>
		Public ReadOnly Property DataCad_ven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DataCad_ven_W Is Nothing Then
					_DataCad_ven_W = TearOff.DataCad_ven
				End If
				Return _DataCad_ven_W
			End Get
		End Property

		Public ReadOnly Property Data_ven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Data_ven_W Is Nothing Then
					_Data_ven_W = TearOff.Data_ven
				End If
				Return _Data_ven_W
			End Get
		End Property

		''' <summary>
		''' The lazy check and the assignment are two separate steps with nothing in between that
		''' could fail. If TearOff.DataCancel_ven throws, the field stays Nothing and the next read
		''' tries again.
		''' </summary>
		Public ReadOnly Property DataCancel_ven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DataCancel_ven_W Is Nothing Then
					_DataCancel_ven_W = TearOff.DataCancel_ven
				End If
				Return _DataCancel_ven_W
			End Get
		End Property

		Public ReadOnly Property DataCessao_ven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DataCessao_ven_W Is Nothing Then
					_DataCessao_ven_W = TearOff.DataCessao_ven
				End If
				Return _DataCessao_ven_W
			End Get
		End Property

		''' <summary>
		''' Same pattern. The parameter exists only after the first read, so code that inspects the
		''' query before any property is touched finds no aggregate for this column.
		''' </summary>
		Public ReadOnly Property DtIdxParc_Prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DtIdxParc_Prc_W Is Nothing Then
					_DtIdxParc_Prc_W = TearOff.DtIdxParc_Prc
				End If
				Return _DtIdxParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property DtJurParc_Prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DtJurParc_Prc_W Is Nothing Then
					_DtJurParc_Prc_W = TearOff.DtJurParc_Prc
				End If
				Return _DtJurParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property DataPror_prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DataPror_prc_W Is Nothing Then
					_DataPror_prc_W = TearOff.DataPror_prc
				End If
				Return _DataPror_prc_W
			End Get
		End Property

		''' <summary>
		''' Uses the field _DtParc_Prc_W, which is distinct from _Data_Prc_W and _DtIdxParc_Prc_W
		''' despite the similar names. Clearing or caching one does not affect the others.
		''' </summary>
		Public ReadOnly Property DtParc_Prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DtParc_Prc_W Is Nothing Then
					_DtParc_Prc_W = TearOff.DtParc_Prc
				End If
				Return _DtParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property BegEndParc_Prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _BegEndParc_Prc_W Is Nothing Then
					_BegEndParc_Prc_W = TearOff.BegEndParc_Prc
				End If
				Return _BegEndParc_Prc_W
			End Get
		End Property

		''' <summary>
		''' Same cached registration as the other columns. AggregateClauseReset clears
		''' _CobrarMulta_prc_W along with the rest, so it takes part in the next reset like every
		''' other column.
		''' </summary>
		Public ReadOnly Property CobrarMulta_prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CobrarMulta_prc_W Is Nothing Then
					_CobrarMulta_prc_W = TearOff.CobrarMulta_prc
				End If
				Return _CobrarMulta_prc_W
			End Get
		End Property

		Public ReadOnly Property CobrarCorrecao_prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CobrarCorrecao_prc_W Is Nothing Then
					_CobrarCorrecao_prc_W = TearOff.CobrarCorrecao_prc
				End If
				Return _CobrarCorrecao_prc_W
			End Get
		End Property

		Public ReadOnly Property CobrarJurosAtr_prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CobrarJurosAtr_prc_W Is Nothing Then
					_CobrarJurosAtr_prc_W = TearOff.CobrarJurosAtr_prc
				End If
				Return _CobrarJurosAtr_prc_W
			End Get
		End Property

		''' <summary>
		''' The backing field _ValPrincipalReal_PrcVenda_W is cleared in AggregateClauseReset. Any
		''' property added to this class needs a matching line there, or its cached parameter would
		''' outlive the flush.
		''' </summary>
		Public ReadOnly Property ValPrincipalReal_PrcVenda() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValPrincipalReal_PrcVenda_W Is Nothing Then
					_ValPrincipalReal_PrcVenda_W = TearOff.ValPrincipalReal_PrcVenda
				End If
				Return _ValPrincipalReal_PrcVenda_W
			End Get
		End Property

		Public ReadOnly Property ValJurosReal_PrcVenda() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValJurosReal_PrcVenda_W Is Nothing Then
					_ValJurosReal_PrcVenda_W = TearOff.ValJurosReal_PrcVenda
				End If
				Return _ValJurosReal_PrcVenda_W
			End Get
		End Property

		''' <summary>
		''' Same lazy path. After a reset and a new read, the caller receives a different
		''' AggregateParameter instance than before, so references kept from before the reset no
		''' longer match the field.
		''' </summary>
		Public ReadOnly Property Cliente_Prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Cliente_Prc_W Is Nothing Then
					_Cliente_Prc_W = TearOff.Cliente_Prc
				End If
				Return _Cliente_Prc_W
			End Get
		End Property

		Public ReadOnly Property NomeCliente_ven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _NomeCliente_ven_W Is Nothing Then
					_NomeCliente_ven_W = TearOff.NomeCliente_ven
				End If
				Return _NomeCliente_ven_W
			End Get
		End Property

		Public ReadOnly Property Calculado_ven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Calculado_ven_W Is Nothing Then
					_Calculado_ven_W = TearOff.Calculado_ven
				End If
				Return _Calculado_ven_W
			End Get
		End Property

		Public ReadOnly Property TIPO_ven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _TIPO_ven_W Is Nothing Then
					_TIPO_ven_W = TearOff.TIPO_ven
				End If
				Return _TIPO_ven_W
			End Get
		End Property

		''' <summary>
		''' Cap_Prc starts a run of Cap-prefixed columns. Each one is registered on its own and only
		''' when read, so selecting one of them does not pull in the rest.
		''' </summary>
		Public ReadOnly Property Cap_Prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Cap_Prc_W Is Nothing Then
					_Cap_Prc_W = TearOff.Cap_Prc
				End If
				Return _Cap_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapCorrecaoAtr_Prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CapCorrecaoAtr_Prc_W Is Nothing Then
					_CapCorrecaoAtr_Prc_W = TearOff.CapCorrecaoAtr_Prc
				End If
				Return _CapCorrecaoAtr_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapJuros_Prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CapJuros_Prc_W Is Nothing Then
					_CapJuros_Prc_W = TearOff.CapJuros_Prc
				End If
				Return _CapJuros_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapCorrecao_Prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CapCorrecao_Prc_W Is Nothing Then
					_CapCorrecao_Prc_W = TearOff.CapCorrecao_Prc
				End If
				Return _CapCorrecao_Prc_W
			End Get
		End Property

		''' <summary>
		''' Same pattern. The object returned here is shared by every later caller until reset, so a
		''' setting applied by one caller is seen by the next.
		''' </summary>
		Public ReadOnly Property CapMulta_Prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CapMulta_Prc_W Is Nothing Then
					_CapMulta_Prc_W = TearOff.CapMulta_Prc
				End If
				Return _CapMulta_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapJurosAtr_Prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CapJurosAtr_Prc_W Is Nothing Then
					_CapJurosAtr_Prc_W = TearOff.CapJurosAtr_Prc
				End If
				Return _CapJurosAtr_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapAcrescimo_Prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CapAcrescimo_Prc_W Is Nothing Then
					_CapAcrescimo_Prc_W = TearOff.CapAcrescimo_Prc
				End If
				Return _CapAcrescimo_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapDesconto_Prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CapDesconto_Prc_W Is Nothing Then
					_CapDesconto_Prc_W = TearOff.CapDesconto_Prc
				End If
				Return _CapDesconto_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapDescontoAntec_Prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CapDescontoAntec_Prc_W Is Nothing Then
					_CapDescontoAntec_Prc_W = TearOff.CapDescontoAntec_Prc
				End If
				Return _CapDescontoAntec_Prc_W
			End Get
		End Property

		''' <summary>
		''' Caches into _CapTaxaBol_prc_W. The lowercase suffix must match the TearOff member and
		''' the reset line exactly; Visual Basic resolves names without regard to case.
		''' </summary>
		Public ReadOnly Property CapTaxaBol_prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CapTaxaBol_prc_W Is Nothing Then
					_CapTaxaBol_prc_W = TearOff.CapTaxaBol_prc
				End If
				Return _CapTaxaBol_prc_W
			End Get
		End Property

		Public ReadOnly Property CapDescontoCusta_prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CapDescontoCusta_prc_W Is Nothing Then
					_CapDescontoCusta_prc_W = TearOff.CapDescontoCusta_prc
				End If
				Return _CapDescontoCusta_prc_W
			End Get
		End Property

		''' <summary>
		''' Same cached registration; the column name used in the query comes from the TearOff
		''' getter, not from this property's name.
		''' </summary>
		Public ReadOnly Property ObraFiscal_Ven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ObraFiscal_Ven_W Is Nothing Then
					_ObraFiscal_Ven_W = TearOff.ObraFiscal_Ven
				End If
				Return _ObraFiscal_Ven_W
			End Get
		End Property

		Public ReadOnly Property ValorTot_Ven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValorTot_Ven_W Is Nothing Then
					_ValorTot_Ven_W = TearOff.ValorTot_Ven
				End If
				Return _ValorTot_Ven_W
			End Get
		End Property

		Public ReadOnly Property VlrVendLiq_Ven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _VlrVendLiq_Ven_W Is Nothing Then
					_VlrVendLiq_Ven_W = TearOff.VlrVendLiq_Ven
				End If
				Return _VlrVendLiq_Ven_W
			End Get
		End Property

		''' <summary>
		''' Returns the cached parameter for ValorDeposito_Venda, creating and queuing it only when
		''' _ValorDeposito_Venda_W is still Nothing.
		''' </summary>
		Public ReadOnly Property ValorDeposito_Venda() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValorDeposito_Venda_W Is Nothing Then
					_ValorDeposito_Venda_W = TearOff.ValorDeposito_Venda
				End If
				Return _ValorDeposito_Venda_W
			End Get
		End Property

		Public ReadOnly Property AntecipaJurosLinear_ven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _AntecipaJurosLinear_ven_W Is Nothing Then
					_AntecipaJurosLinear_ven_W = TearOff.AntecipaJurosLinear_ven
				End If
				Return _AntecipaJurosLinear_ven_W
			End Get
		End Property

		Public ReadOnly Property PeriodoMesReajuste_ven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _PeriodoMesReajuste_ven_W Is Nothing Then
					_PeriodoMesReajuste_ven_W = TearOff.PeriodoMesReajuste_ven
				End If
				Return _PeriodoMesReajuste_ven_W
			End Get
		End Property

		Public ReadOnly Property ZerarCorrecaoNegativa_ven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ZerarCorrecaoNegativa_ven_W Is Nothing Then
					_ZerarCorrecaoNegativa_ven_W = TearOff.ZerarCorrecaoNegativa_ven
				End If
				Return _ZerarCorrecaoNegativa_ven_W
			End Get
		End Property

		Public ReadOnly Property JuroAtrasoMensal_ven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _JuroAtrasoMensal_ven_W Is Nothing Then
					_JuroAtrasoMensal_ven_W = TearOff.JuroAtrasoMensal_ven
				End If
				Return _JuroAtrasoMensal_ven_W
			End Get
		End Property

		''' <summary>
		''' Same lazy pattern. When several properties are read in one pass, their parameters enter
		''' the query in the order in which the properties are first accessed.
		''' </summary>
		Public ReadOnly Property CapRepasse_Prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CapRepasse_Prc_W Is Nothing Then
					_CapRepasse_Prc_W = TearOff.CapRepasse_Prc
				End If
				Return _CapRepasse_Prc_W
			End Get
		End Property

		Public ReadOnly Property CorrecaoCrescente_ven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CorrecaoCrescente_ven_W Is Nothing Then
					_CorrecaoCrescente_ven_W = TearOff.CorrecaoCrescente_ven
				End If
				Return _CorrecaoCrescente_ven_W
			End Get
		End Property

		''' <summary>
		''' Caches into _Data_Dep_W and follows the same path as the columns above it.
		''' </summary>
		Public ReadOnly Property Data_Dep() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Data_Dep_W Is Nothing Then
					_Data_Dep_W = TearOff.Data_Dep
				End If
				Return _Data_Dep_W
			End Get
		End Property

		Public ReadOnly Property SPEDPisCofins_ven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _SPEDPisCofins_ven_W Is Nothing Then
					_SPEDPisCofins_ven_W = TearOff.SPEDPisCofins_ven
				End If
				Return _SPEDPisCofins_ven_W
			End Get
		End Property

		Public ReadOnly Property ValProvisaoCurto_Ven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValProvisaoCurto_Ven_W Is Nothing Then
					_ValProvisaoCurto_Ven_W = TearOff.ValProvisaoCurto_Ven
				End If
				Return _ValProvisaoCurto_Ven_W
			End Get
		End Property

		Public ReadOnly Property ValProvisaoLongo_Ven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ValProvisaoLongo_Ven_W Is Nothing Then
					_ValProvisaoLongo_Ven_W = TearOff.ValProvisaoLongo_Ven
				End If
				Return _ValProvisaoLongo_Ven_W
			End Get
		End Property

		Public ReadOnly Property CorrecaoAtrasoPerson_ven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CorrecaoAtrasoPerson_ven_W Is Nothing Then
					_CorrecaoAtrasoPerson_ven_W = TearOff.CorrecaoAtrasoPerson_ven
				End If
				Return _CorrecaoAtrasoPerson_ven_W
			End Get
		End Property

		''' <summary>
		''' VlrPrincipal_PrcVenda and ValPrincipalReal_PrcVenda use separate fields and separate
		''' TearOff members, so each adds its own aggregate.
		''' </summary>
		Public ReadOnly Property VlrPrincipal_PrcVenda() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _VlrPrincipal_PrcVenda_W Is Nothing Then
					_VlrPrincipal_PrcVenda_W = TearOff.VlrPrincipal_PrcVenda
				End If
				Return _VlrPrincipal_PrcVenda_W
			End Get
		End Property

		Public ReadOnly Property PorcSegJuros_prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _PorcSegJuros_prc_W Is Nothing Then
					_PorcSegJuros_prc_W = TearOff.PorcSegJuros_prc
				End If
				Return _PorcSegJuros_prc_W
			End Get
		End Property

		Public ReadOnly Property DataSegJuros_prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DataSegJuros_prc_W Is Nothing Then
					_DataSegJuros_prc_W = TearOff.DataSegJuros_prc
				End If
				Return _DataSegJuros_prc_W
			End Get
		End Property

		''' <summary>
		''' Same lazy registration; the reset clears _CarenciaAtraso_prc_W and
		''' _CarenciaAtrasoCorrecao_prc_W independently.
		''' </summary>
		Public ReadOnly Property CarenciaAtraso_prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CarenciaAtraso_prc_W Is Nothing Then
					_CarenciaAtraso_prc_W = TearOff.CarenciaAtraso_prc
				End If
				Return _CarenciaAtraso_prc_W
			End Get
		End Property

		Public ReadOnly Property CarenciaAtrasoCorrecao_prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CarenciaAtrasoCorrecao_prc_W Is Nothing Then
					_CarenciaAtrasoCorrecao_prc_W = TearOff.CarenciaAtrasoCorrecao_prc
				End If
				Return _CarenciaAtrasoCorrecao_prc_W
			End Get
		End Property

		Public ReadOnly Property CobrarJurosProRata_prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CobrarJurosProRata_prc_W Is Nothing Then
					_CobrarJurosProRata_prc_W = TearOff.CobrarJurosProRata_prc
				End If
				Return _CobrarJurosProRata_prc_W
			End Get
		End Property

		''' <summary>
		''' Same pattern for the longest-named flag column. The field, the TearOff member and the
		''' reset entry all carry the full name.
		''' </summary>
		Public ReadOnly Property CobrarJurosProRataPrimeiroMes_prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CobrarJurosProRataPrimeiroMes_prc_W Is Nothing Then
					_CobrarJurosProRataPrimeiroMes_prc_W = TearOff.CobrarJurosProRataPrimeiroMes_prc
				End If
				Return _CobrarJurosProRataPrimeiroMes_prc_W
			End Get
		End Property

		Public ReadOnly Property StatusVenda_ven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _StatusVenda_ven_W Is Nothing Then
					_StatusVenda_ven_W = TearOff.StatusVenda_ven
				End If
				Return _StatusVenda_ven_W
			End Get
		End Property

		Public ReadOnly Property JurosAnual_ven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _JurosAnual_ven_W Is Nothing Then
					_JurosAnual_ven_W = TearOff.JurosAnual_ven
				End If
				Return _JurosAnual_ven_W
			End Get
		End Property

		Public ReadOnly Property PeriodoMesJuros_ven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _PeriodoMesJuros_ven_W Is Nothing Then
					_PeriodoMesJuros_ven_W = TearOff.PeriodoMesJuros_ven
				End If
				Return _PeriodoMesJuros_ven_W
			End Get
		End Property

		''' <summary>
		''' Same cached registration, with the field _ParcelaReceberExcluidaVendaCancelada_prc_W.
		''' </summary>
		Public ReadOnly Property ParcelaReceberExcluidaVendaCancelada_prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ParcelaReceberExcluidaVendaCancelada_prc_W Is Nothing Then
					_ParcelaReceberExcluidaVendaCancelada_prc_W = TearOff.ParcelaReceberExcluidaVendaCancelada_prc
				End If
				Return _ParcelaReceberExcluidaVendaCancelada_prc_W
			End Get
		End Property

		Public ReadOnly Property VlrDistDescAntecipAVP() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _VlrDistDescAntecipAVP_W Is Nothing Then
					_VlrDistDescAntecipAVP_W = TearOff.VlrDistDescAntecipAVP
				End If
				Return _VlrDistDescAntecipAVP_W
			End Get
		End Property

		Public ReadOnly Property DataProrrogacao_Prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DataProrrogacao_Prc_W Is Nothing Then
					_DataProrrogacao_Prc_W = TearOff.DataProrrogacao_Prc
				End If
				Return _DataProrrogacao_Prc_W
			End Get
		End Property

		''' <summary>
		''' Caches into _NumCtp_Prc_W. As with the other columns, no value check takes place here;
		''' the getter only ensures the parameter is registered once.
		''' </summary>
		Public ReadOnly Property NumCtp_Prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _NumCtp_Prc_W Is Nothing Then
					_NumCtp_Prc_W = TearOff.NumCtp_Prc
				End If
				Return _NumCtp_Prc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DataCad_Prc_W Is Nothing Then
					_DataCad_Prc_W = TearOff.DataCad_Prc
				End If
				Return _DataCad_Prc_W
			End Get
		End Property

		Public ReadOnly Property DataIniPeriodoAluguel_Prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DataIniPeriodoAluguel_Prc_W Is Nothing Then
					_DataIniPeriodoAluguel_Prc_W = TearOff.DataIniPeriodoAluguel_Prc
				End If
				Return _DataIniPeriodoAluguel_Prc_W
			End Get
		End Property

		Public ReadOnly Property FechouVenda_prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _FechouVenda_prc_W Is Nothing Then
					_FechouVenda_prc_W = TearOff.FechouVenda_prc
				End If
				Return _FechouVenda_prc_W
			End Get
		End Property

		''' <summary>
		''' DataCadastro_prc and DataCad_Prc are separate properties with separate fields. Reading
		''' both registers two aggregates.
		''' </summary>
		Public ReadOnly Property DataCadastro_prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DataCadastro_prc_W Is Nothing Then
					_DataCadastro_prc_W = TearOff.DataCadastro_prc
				End If
				Return _DataCadastro_prc_W
			End Get
		End Property

		''' <summary>
		''' This is the last cached column in the clause. Its field is also the last one cleared in
		''' AggregateClauseReset, just before the flush.
		''' </summary>
		Public ReadOnly Property DataVisao_prc() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DataVisao_prc_W Is Nothing Then
					_DataVisao_prc_W = TearOff.DataVisao_prc
				End If
				Return _DataVisao_prc_W
			End Get
		End Property

	#Region "AggregateParameter TearOff's"
	<System.Runtime.InteropServices.ComVisible(False)>
	Partial Public Class TearOffAggregateParameter

		''' <summary>
		''' Keeps the clause so each getter can reach the entity through _clause._entity.Query. The
		''' clause's entity must be set before any getter runs; otherwise dereferencing Query raises
		''' a NullReferenceException.
		''' </summary>
		Public Sub New(ByVal clause As AggregateClause)
			' The field is only assigned here, so a tear-off stays bound to one clause for its
			' whole life.
			Me._clause = clause
		End Sub
	
        ''' <summary>
        ''' Unlike the AggregateClause properties, this getter has no cache. Every read creates a
        ''' new AggregateParameter and adds it to the query. Reading TearOff.Num_rrc twice queues
        ''' two aggregates, which is why callers go through the cached clause properties.
        ''' </summary>
        Public ReadOnly Property Num_rrc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' The first argument is the column name string and the second is the matching
                ' entry from Parameters. The two must refer to the same column for the aggregate
                ' to bind correctly.
                Dim where As AggregateParameter = New AggregateParameter("Num_rrc", Parameters.Num_rrc)
                ' The parameter is registered before it is returned, so the caller always receives
                ' an object that is already part of the query.
                Me._clause._entity.Query.AddAggregateParameter(where)
                ' Returns the same instance that was added to the query, which is the object the
                ' clause stores in its backing field.
                Return where
            End Get
        End Property

        Public ReadOnly Property Empresa_prc() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("Empresa_prc", Parameters.Empresa_prc)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Obra_Prc() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("Obra_Prc", Parameters.Obra_Prc)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumVend_prc() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("NumVend_prc", Parameters.NumVend_prc)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Same create-and-register step for ValorCorrecao_prcVenda. Each read here produces a
        ''' fresh object and a fresh query entry.
        ''' </summary>
        Public ReadOnly Property ValorCorrecao_prcVenda() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("ValorCorrecao_prcVenda", Parameters.ValorCorrecao_prcVenda)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Builds the parameter from the name "ValorCorrecaoAtr_prcVenda" and
        ''' Parameters.ValorCorrecaoAtr_prcVenda, then adds it to the entity's query.
        ''' </summary>
        Public ReadOnly Property ValorCorrecaoAtr_prcVenda() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("ValorCorrecaoAtr_prcVenda", Parameters.ValorCorrecaoAtr_prcVenda)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValorJurosParc_prcVenda() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("ValorJurosParc_prcVenda", Parameters.ValorJurosParc_prcVenda)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValorMulta_prcVenda() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("ValorMulta_prcVenda", Parameters.ValorMulta_prcVenda)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValorJuros_prcVenda() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("ValorJuros_prcVenda", Parameters.ValorJuros_prcVenda)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValorAcres_prcVenda() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("ValorAcres_prcVenda", Parameters.ValorAcres_prcVenda)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Same uncached pattern: the name string and the Parameters member must be kept in step if
        ''' this column is renamed.
        ''' </summary>
        Public ReadOnly Property ValorDesconto_prcVenda() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("ValorDesconto_prcVenda", Parameters.ValorDesconto_prcVenda)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property VlrDescAdiant_prcVenda() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("VlrDescAdiant_prcVenda", Parameters.VlrDescAdiant_prcVenda)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Registers ValDescontoCusta_prc on the entity's query each time it is read.
        ''' </summary>
        Public ReadOnly Property ValDescontoCusta_prc() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("ValDescontoCusta_prc", Parameters.ValDescontoCusta_prc)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Last tear-off getter in this block; same construct, add and return sequence as Num_rrc.
        ''' </summary>
        Public ReadOnly Property ValDescontoImposto_prc() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("ValDescontoImposto_prc", Parameters.ValDescontoImposto_prc)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


		''' <summary>
		''' Holds the owning clause for the tear-off's lifetime. All getters depend on it to locate
		''' the entity's query.
		''' </summary>
		Private _clause as AggregateClause
	End Class
	#End Region	

		''' <summary>
		''' Returns the clause to its initial state by clearing every cached parameter field and
		''' then flushing the query. Both steps are needed. Clearing the fields alone would leave
		''' the old aggregates queued. Flushing alone would leave the fields set, so later reads
		''' would return parameters no longer in the query and would never add them back.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Clearing starts with the columns whose tear-off getters appear above, then continues
		' through the rest of the clause's fields. The order of these assignments does not matter,
		' because none of them reads another field.
		_Num_rrc_W = Nothing
		_Empresa_prc_W = Nothing
		_Obra_Prc_W = Nothing
		_NumVend_prc_W = Nothing
		_ValorCorrecao_prcVenda_W = Nothing
		_ValorCorrecaoAtr_prcVenda_W = Nothing
		_ValorJurosParc_prcVenda_W = Nothing
		_ValorMulta_prcVenda_W = Nothing
		_ValorJuros_prcVenda_W = Nothing
		_ValorAcres_prcVenda_W = Nothing
		_ValorDesconto_prcVenda_W = Nothing
		_VlrDescAdiant_prcVenda_W = Nothing
		_ValDescontoCusta_prc_W = Nothing
		_ValDescontoImposto_prc_W = Nothing
		_VlCorrecaoEmb_prcVenda_W = Nothing
		_ValorResiduo_Prc_W = Nothing
		_Valor_PrcVenda_W = Nothing
		_Tipo_Prc_W = Nothing
		_NumParc_prc_W = Nothing
		_NumParcGer_prc_W = Nothing
		_IdxReaj_Prc_W = Nothing
		_Multa_ven_W = Nothing
		_MultaFracionada_ven_W = Nothing
		_Juros_ven_W = Nothing
		_ComoParc_Prc_W = Nothing
		_TotParc_Prc_W = Nothing
		_ValorTaxaBol_Prc_W = Nothing
		' From here the cleared fields are the ones behind the cached properties defined earlier
		' in this class.
		_JurosParc_Prc_W = Nothing
		_AmortParc_Prc_W = Nothing
		_GrupoIdx_Prc_W = Nothing
		_Data_Prc_W = Nothing
		_DataCad_ven_W = Nothing
		_Data_ven_W = Nothing
		_DataCancel_ven_W = Nothing
		_DataCessao_ven_W = Nothing
		_DtIdxParc_Prc_W = Nothing
		_DtJurParc_Prc_W = Nothing
		_DataPror_prc_W = Nothing
		_DtParc_Prc_W = Nothing
		_BegEndParc_Prc_W = Nothing
		_CobrarMulta_prc_W = Nothing
		_CobrarCorrecao_prc_W = Nothing
		_CobrarJurosAtr_prc_W = Nothing
		_ValPrincipalReal_PrcVenda_W = Nothing
		_ValJurosReal_PrcVenda_W = Nothing
		_Cliente_Prc_W = Nothing
		_NomeCliente_ven_W = Nothing
		_Calculado_ven_W = Nothing
		_TIPO_ven_W = Nothing
		_Cap_Prc_W = Nothing
		_CapCorrecaoAtr_Prc_W = Nothing
		_CapJuros_Prc_W = Nothing
		_CapCorrecao_Prc_W = Nothing
		_CapMulta_Prc_W = Nothing
		_CapJurosAtr_Prc_W = Nothing
		_CapAcrescimo_Prc_W = Nothing
		_CapDesconto_Prc_W = Nothing
		_CapDescontoAntec_Prc_W = Nothing
		_CapTaxaBol_prc_W = Nothing
		_CapDescontoCusta_prc_W = Nothing
		_ObraFiscal_Ven_W = Nothing
		_ValorTot_Ven_W = Nothing
		_VlrVendLiq_Ven_W = Nothing
		_ValorDeposito_Venda_W = Nothing
		_AntecipaJurosLinear_ven_W = Nothing
		_PeriodoMesReajuste_ven_W = Nothing
		_ZerarCorrecaoNegativa_ven_W = Nothing
		_JuroAtrasoMensal_ven_W = Nothing
		_CapRepasse_Prc_W = Nothing
		_CorrecaoCrescente_ven_W = Nothing
		_Data_Dep_W = Nothing
		_SPEDPisCofins_ven_W = Nothing
		_ValProvisaoCurto_Ven_W = Nothing
		_ValProvisaoLongo_Ven_W = Nothing
		_CorrecaoAtrasoPerson_ven_W = Nothing
		_VlrPrincipal_PrcVenda_W = Nothing
		_PorcSegJuros_prc_W = Nothing
		_DataSegJuros_prc_W = Nothing
		_CarenciaAtraso_prc_W = Nothing
		_CarenciaAtrasoCorrecao_prc_W = Nothing
		_CobrarJurosProRata_prc_W = Nothing
		_CobrarJurosProRataPrimeiroMes_prc_W = Nothing
		_StatusVenda_ven_W = Nothing
		_JurosAnual_ven_W = Nothing
		_PeriodoMesJuros_ven_W = Nothing
		_ParcelaReceberExcluidaVendaCancelada_prc_W = Nothing
		_VlrDistDescAntecipAVP_W = Nothing
		_DataProrrogacao_Prc_W = Nothing
		_NumCtp_Prc_W = Nothing
		_DataCad_Prc_W = Nothing
		_DataIniPeriodoAluguel_Prc_W = Nothing
		_FechouVenda_prc_W = Nothing
		_DataCadastro_prc_W = Nothing
		_DataVisao_prc_W = Nothing
		' The flush comes after the fields are cleared, so when this method returns, the fields
		' and the query agree that no column is selected. The next property read then registers
		' its parameter again.
		Me._entity.Query.FlushAggregateParameters()

		End Sub

	End Class
#End Region	

End Class
