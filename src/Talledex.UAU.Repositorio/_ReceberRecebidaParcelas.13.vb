' Builds equality filters on the entity's query, one per column, in two layers. The nested
' tear-off creates a new WhereParameter on every property read and registers it at once with the
' owning entity's Query under its QuerySource, so merely reading a tear-off property adds a
' condition. The WhereClause properties sit in front of the tear-off and keep the first parameter
' they obtain for each column in a private field, so repeated reads return that same object and
' register only once. WhereClauseReset sets those cached fields back to Nothing and then calls the
' query's FlushWhereParameters, so the next read of any cached property goes through TearOff
' again.
Option Strict On
Option Explicit On

Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ReceberRecebidaParcelas
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public class TearOffWhereParameter

			''' <summary>
			''' Link back to the clause whose entity receives every parameter built here; each
			''' property reaches the query through _clause._entity, so a tear-off writes into the
			''' same entity's query that its WhereClause later flushes.
			''' </summary>
			Private _clause As WhereClause

			''' <summary>
			''' The clause is stored without a Nothing check, so passing Nothing only fails later,
			''' when the first property read dereferences _clause._entity.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
			''' <summary>
			''' Unlike the cached properties of WhereClause, each read builds and registers a new
			''' parameter: reading Num_rrc on the tear-off twice leaves two equality conditions on
			''' Num_rrc in the query, both built from Parameters.Num_rrc.
			''' </summary>
			Public ReadOnly Property Num_rrc() As WhereParameter
				Get
					' The column-name string and the Parameters member are written separately and
					' must name the same column; nothing here checks that they agree.
					Dim where As WhereParameter = New WhereParameter("Num_rrc", Parameters.Num_rrc, WhereParameter.Operand.Equal)
					' Registration happens before the return, so the condition is added to the
					' query even if the caller ignores the returned parameter.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					' Returned so the caller can keep working with the parameter that was just
					' registered.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same build-register-return sequence as Num_rrc, so every read adds another
			''' Empresa_prc condition.
			''' </summary>
			Public ReadOnly Property Empresa_prc() As WhereParameter
				Get
					' Every property of this tear-off uses Operand.Equal; none offers another
					' comparison.
					Dim where As WhereParameter = New WhereParameter("Empresa_prc", Parameters.Empresa_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reached through WhereClause only if a cached property delegates to it; reading it
			''' directly bypasses any cache and registers again.
			''' </summary>
			Public ReadOnly Property Obra_Prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Obra_Prc", Parameters.Obra_Prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same sequence, for NumVend_prc.
			''' </summary>
			Public ReadOnly Property NumVend_prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumVend_prc", Parameters.NumVend_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The getter's side effect is what matters: inspecting this property in a debugger or
			''' logging it also adds a condition to the query.
			''' </summary>
			Public ReadOnly Property ValorCorrecao_prcVenda() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorCorrecao_prcVenda", Parameters.ValorCorrecao_prcVenda, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorCorrecaoAtr_prcVenda() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorCorrecaoAtr_prcVenda", Parameters.ValorCorrecaoAtr_prcVenda, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same sequence, for ValorJurosParc_prc. The name passed to the WhereParameter is the
			''' literal string, so renaming the property alone leaves the condition on the old
			''' column name.
			''' </summary>
			Public ReadOnly Property ValorJurosParc_prcVenda() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorJurosParc_prcVenda", Parameters.ValorJurosParc_prcVenda, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorMulta_prcVenda() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorMulta_prcVenda", Parameters.ValorMulta_prcVenda, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorJuros_prcVenda() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorJuros_prcVenda", Parameters.ValorJuros_prcVenda, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorAcres_prcVenda() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorAcres_prcVenda", Parameters.ValorAcres_prcVenda, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same sequence, for ValorDesconto_prcVenda.
			''' </summary>
			Public ReadOnly Property ValorDesconto_prcVenda() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorDesconto_prcVenda", Parameters.ValorDesconto_prcVenda, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlrDescAdiant_prcVenda() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlrDescAdiant_prcVenda", Parameters.VlrDescAdiant_prcVenda, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Last tear-off property here; like the rest it registers against the entity's
			''' QuerySource rather than any source chosen by the caller.
			''' </summary>
			Public ReadOnly Property ValDescontoCusta_prc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDescontoCusta_prc", Parameters.ValDescontoCusta_prc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

		End Class

#End Region	

		''' <summary>
		''' Cached accessor: the first read calls TearOff.Data_Prc, which registers the parameter,
		''' and keeps the result in _Data_Prc_W. Reading Data_Prc three times therefore adds one
		''' condition, not three, and returns the same object each time.
		''' </summary>
		Public ReadOnly Property Data_Prc() As WhereParameter 
			Get
				' Nothing means the column has not been requested since the clause was created or
				' since the last WhereClauseReset, which sets this field back to Nothing.
				If _Data_Prc_W Is Nothing Then
					' This assignment is the only point where the cached path adds a condition to
					' the query, because the tear-off getter does the registration.
					_Data_Prc_W = TearOff.Data_Prc
				End If
				Return _Data_Prc_W
			End Get
		End Property

		''' <summary>
		''' Mixing the two layers registers twice. Reading TearOff.DataCad_ven and then DataCad_ven
		''' leaves two DataCad_ven conditions, because the tear-off read does not fill this cache.
		''' </summary>
		Public ReadOnly Property DataCad_ven() As WhereParameter 
			Get
				If _DataCad_ven_W Is Nothing Then
					_DataCad_ven_W = TearOff.DataCad_ven
				End If
				Return _DataCad_ven_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern; once _Data_ven_W is set, later reads never touch TearOff until a
		''' reset.
		''' </summary>
		Public ReadOnly Property Data_ven() As WhereParameter 
			Get
				If _Data_ven_W Is Nothing Then
					_Data_ven_W = TearOff.Data_ven
				End If
				Return _Data_ven_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern, for DataCancel_ven.
		''' </summary>
		Public ReadOnly Property DataCancel_ven() As WhereParameter 
			Get
				If _DataCancel_ven_W Is Nothing Then
					_DataCancel_ven_W = TearOff.DataCancel_ven
				End If
				Return _DataCancel_ven_W
			End Get
		End Property

		Public ReadOnly Property DataCessao_ven() As WhereParameter 
			Get
				If _DataCessao_ven_W Is Nothing Then
					_DataCessao_ven_W = TearOff.DataCessao_ven
				End If
				Return _DataCessao_ven_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern. Any change a caller makes to the returned parameter persists,
		''' because later reads hand back the same cached instance.
		''' </summary>
		Public ReadOnly Property DtIdxParc_Prc() As WhereParameter 
			Get
				If _DtIdxParc_Prc_W Is Nothing Then
					_DtIdxParc_Prc_W = TearOff.DtIdxParc_Prc
				End If
				Return _DtIdxParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property DtJurParc_Prc() As WhereParameter 
			Get
				If _DtJurParc_Prc_W Is Nothing Then
					_DtJurParc_Prc_W = TearOff.DtJurParc_Prc
				End If
				Return _DtJurParc_Prc_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern, for DataPror_prc.
		''' </summary>
		Public ReadOnly Property DataPror_prc() As WhereParameter 
			Get
				If _DataPror_prc_W Is Nothing Then
					_DataPror_prc_W = TearOff.DataPror_prc
				End If
				Return _DataPror_prc_W
			End Get
		End Property

		Public ReadOnly Property DtParc_Prc() As WhereParameter 
			Get
				If _DtParc_Prc_W Is Nothing Then
					_DtParc_Prc_W = TearOff.DtParc_Prc
				End If
				Return _DtParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property BegEndParc_Prc() As WhereParameter 
			Get
				If _BegEndParc_Prc_W Is Nothing Then
					_BegEndParc_Prc_W = TearOff.BegEndParc_Prc
				End If
				Return _BegEndParc_Prc_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern, for CobrarMulta_prc.
		''' </summary>
		Public ReadOnly Property CobrarMulta_prc() As WhereParameter 
			Get
				If _CobrarMulta_prc_W Is Nothing Then
					_CobrarMulta_prc_W = TearOff.CobrarMulta_prc
				End If
				Return _CobrarMulta_prc_W
			End Get
		End Property

		Public ReadOnly Property CobrarCorrecao_prc() As WhereParameter 
			Get
				If _CobrarCorrecao_prc_W Is Nothing Then
					_CobrarCorrecao_prc_W = TearOff.CobrarCorrecao_prc
				End If
				Return _CobrarCorrecao_prc_W
			End Get
		End Property

		Public ReadOnly Property CobrarJurosAtr_prc() As WhereParameter 
			Get
				If _CobrarJurosAtr_prc_W Is Nothing Then
					_CobrarJurosAtr_prc_W = TearOff.CobrarJurosAtr_prc
				End If
				Return _CobrarJurosAtr_prc_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern, for ValPrincipalReal_PrcVenda.
		''' </summary>
		Public ReadOnly Property ValPrincipalReal_PrcVenda() As WhereParameter 
			Get
				If _ValPrincipalReal_PrcVenda_W Is Nothing Then
					_ValPrincipalReal_PrcVenda_W = TearOff.ValPrincipalReal_PrcVenda
				End If
				Return _ValPrincipalReal_PrcVenda_W
			End Get
		End Property

		Public ReadOnly Property ValJurosReal_PrcVenda() As WhereParameter 
			Get
				If _ValJurosReal_PrcVenda_W Is Nothing Then
					_ValJurosReal_PrcVenda_W = TearOff.ValJurosReal_PrcVenda
				End If
				Return _ValJurosReal_PrcVenda_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern, for Cliente_Prc.
		''' </summary>
		Public ReadOnly Property Cliente_Prc() As WhereParameter 
			Get
				If _Cliente_Prc_W Is Nothing Then
					_Cliente_Prc_W = TearOff.Cliente_Prc
				End If
				Return _Cliente_Prc_W
			End Get
		End Property

		Public ReadOnly Property NomeCliente_ven() As WhereParameter 
			Get
				If _NomeCliente_ven_W Is Nothing Then
					_NomeCliente_ven_W = TearOff.NomeCliente_ven
				End If
				Return _NomeCliente_ven_W
			End Get
		End Property

		Public ReadOnly Property Calculado_ven() As WhereParameter 
			Get
				If _Calculado_ven_W Is Nothing Then
					_Calculado_ven_W = TearOff.Calculado_ven
				End If
				Return _Calculado_ven_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern, for TIPO_ven; the property keeps the name exactly as TearOff
		''' exposes it.
		''' </summary>
		Public ReadOnly Property TIPO_ven() As WhereParameter 
			Get
				If _TIPO_ven_W Is Nothing Then
					_TIPO_ven_W = TearOff.TIPO_ven
				End If
				Return _TIPO_ven_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern, for Cap_Prc.
		''' </summary>
		Public ReadOnly Property Cap_Prc() As WhereParameter 
			Get
				If _Cap_Prc_W Is Nothing Then
					_Cap_Prc_W = TearOff.Cap_Prc
				End If
				Return _Cap_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapCorrecaoAtr_Prc() As WhereParameter 
			Get
				If _CapCorrecaoAtr_Prc_W Is Nothing Then
					_CapCorrecaoAtr_Prc_W = TearOff.CapCorrecaoAtr_Prc
				End If
				Return _CapCorrecaoAtr_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapJuros_Prc() As WhereParameter 
			Get
				If _CapJuros_Prc_W Is Nothing Then
					_CapJuros_Prc_W = TearOff.CapJuros_Prc
				End If
				Return _CapJuros_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapCorrecao_Prc() As WhereParameter 
			Get
				If _CapCorrecao_Prc_W Is Nothing Then
					_CapCorrecao_Prc_W = TearOff.CapCorrecao_Prc
				End If
				Return _CapCorrecao_Prc_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern, for CapMulta_Prc.
		''' </summary>
		Public ReadOnly Property CapMulta_Prc() As WhereParameter 
			Get
				If _CapMulta_Prc_W Is Nothing Then
					_CapMulta_Prc_W = TearOff.CapMulta_Prc
				End If
				Return _CapMulta_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapJurosAtr_Prc() As WhereParameter 
			Get
				If _CapJurosAtr_Prc_W Is Nothing Then
					_CapJurosAtr_Prc_W = TearOff.CapJurosAtr_Prc
				End If
				Return _CapJurosAtr_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapAcrescimo_Prc() As WhereParameter 
			Get
				If _CapAcrescimo_Prc_W Is Nothing Then
					_CapAcrescimo_Prc_W = TearOff.CapAcrescimo_Prc
				End If
				Return _CapAcrescimo_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapDesconto_Prc() As WhereParameter 
			Get
				If _CapDesconto_Prc_W Is Nothing Then
					_CapDesconto_Prc_W = TearOff.CapDesconto_Prc
				End If
				Return _CapDesconto_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapDescontoAntec_Prc() As WhereParameter 
			Get
				If _CapDescontoAntec_Prc_W Is Nothing Then
					_CapDescontoAntec_Prc_W = TearOff.CapDescontoAntec_Prc
				End If
				Return _CapDescontoAntec_Prc_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern, for CapTaxaBol_prc.
		''' </summary>
		Public ReadOnly Property CapTaxaBol_prc() As WhereParameter 
			Get
				If _CapTaxaBol_prc_W Is Nothing Then
					_CapTaxaBol_prc_W = TearOff.CapTaxaBol_prc
				End If
				Return _CapTaxaBol_prc_W
			End Get
		End Property

		Public ReadOnly Property CapDescontoCusta_prc() As WhereParameter 
			Get
				If _CapDescontoCusta_prc_W Is Nothing Then
					_CapDescontoCusta_prc_W = TearOff.CapDescontoCusta_prc
				End If
				Return _CapDescontoCusta_prc_W
			End Get
		End Property

		Public ReadOnly Property ObraFiscal_Ven() As WhereParameter 
			Get
				If _ObraFiscal_Ven_W Is Nothing Then
					_ObraFiscal_Ven_W = TearOff.ObraFiscal_Ven
				End If
				Return _ObraFiscal_Ven_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern, for ValorTot_Ven.
		''' </summary>
		Public ReadOnly Property ValorTot_Ven() As WhereParameter 
			Get
				If _ValorTot_Ven_W Is Nothing Then
					_ValorTot_Ven_W = TearOff.ValorTot_Ven
				End If
				Return _ValorTot_Ven_W
			End Get
		End Property

		Public ReadOnly Property VlrVendLiq_Ven() As WhereParameter 
			Get
				If _VlrVendLiq_Ven_W Is Nothing Then
					_VlrVendLiq_Ven_W = TearOff.VlrVendLiq_Ven
				End If
				Return _VlrVendLiq_Ven_W
			End Get
		End Property

		Public ReadOnly Property ValorDeposito_Venda() As WhereParameter 
			Get
				If _ValorDeposito_Venda_W Is Nothing Then
					_ValorDeposito_Venda_W = TearOff.ValorDeposito_Venda
				End If
				Return _ValorDeposito_Venda_W
			End Get
		End Property

		Public ReadOnly Property AntecipaJurosLinear_ven() As WhereParameter 
			Get
				If _AntecipaJurosLinear_ven_W Is Nothing Then
					_AntecipaJurosLinear_ven_W = TearOff.AntecipaJurosLinear_ven
				End If
				Return _AntecipaJurosLinear_ven_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern, for PeriodoMesReajuste_ven.
		''' </summary>
		Public ReadOnly Property PeriodoMesReajuste_ven() As WhereParameter 
			Get
				If _PeriodoMesReajuste_ven_W Is Nothing Then
					_PeriodoMesReajuste_ven_W = TearOff.PeriodoMesReajuste_ven
				End If
				Return _PeriodoMesReajuste_ven_W
			End Get
		End Property

		Public ReadOnly Property ZerarCorrecaoNegativa_ven() As WhereParameter 
			Get
				If _ZerarCorrecaoNegativa_ven_W Is Nothing Then
					_ZerarCorrecaoNegativa_ven_W = TearOff.ZerarCorrecaoNegativa_ven
				End If
				Return _ZerarCorrecaoNegativa_ven_W
			End Get
		End Property

		Public ReadOnly Property JuroAtrasoMensal_ven() As WhereParameter 
			Get
				If _JuroAtrasoMensal_ven_W Is Nothing Then
					_JuroAtrasoMensal_ven_W = TearOff.JuroAtrasoMensal_ven
				End If
				Return _JuroAtrasoMensal_ven_W
			End Get
		End Property

		Public ReadOnly Property CapRepasse_Prc() As WhereParameter 
			Get
				If _CapRepasse_Prc_W Is Nothing Then
					_CapRepasse_Prc_W = TearOff.CapRepasse_Prc
				End If
				Return _CapRepasse_Prc_W
			End Get
		End Property

		Public ReadOnly Property CorrecaoCrescente_ven() As WhereParameter 
			Get
				If _CorrecaoCrescente_ven_W Is Nothing Then
					_CorrecaoCrescente_ven_W = TearOff.CorrecaoCrescente_ven
				End If
				Return _CorrecaoCrescente_ven_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern, for Data_Dep.
		''' </summary>
		Public ReadOnly Property Data_Dep() As WhereParameter 
			Get
				If _Data_Dep_W Is Nothing Then
					_Data_Dep_W = TearOff.Data_Dep
				End If
				Return _Data_Dep_W
			End Get
		End Property

		Public ReadOnly Property SPEDPisCofins_ven() As WhereParameter 
			Get
				If _SPEDPisCofins_ven_W Is Nothing Then
					_SPEDPisCofins_ven_W = TearOff.SPEDPisCofins_ven
				End If
				Return _SPEDPisCofins_ven_W
			End Get
		End Property

		Public ReadOnly Property ValProvisaoCurto_Ven() As WhereParameter 
			Get
				If _ValProvisaoCurto_Ven_W Is Nothing Then
					_ValProvisaoCurto_Ven_W = TearOff.ValProvisaoCurto_Ven
				End If
				Return _ValProvisaoCurto_Ven_W
			End Get
		End Property

		Public ReadOnly Property ValProvisaoLongo_Ven() As WhereParameter 
			Get
				If _ValProvisaoLongo_Ven_W Is Nothing Then
					_ValProvisaoLongo_Ven_W = TearOff.ValProvisaoLongo_Ven
				End If
				Return _ValProvisaoLongo_Ven_W
			End Get
		End Property

		Public ReadOnly Property CorrecaoAtrasoPerson_ven() As WhereParameter 
			Get
				If _CorrecaoAtrasoPerson_ven_W Is Nothing Then
					_CorrecaoAtrasoPerson_ven_W = TearOff.CorrecaoAtrasoPerson_ven
				End If
				Return _CorrecaoAtrasoPerson_ven_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern, for VlrPrincipal_PrcVenda.
		''' </summary>
		Public ReadOnly Property VlrPrincipal_PrcVenda() As WhereParameter 
			Get
				If _VlrPrincipal_PrcVenda_W Is Nothing Then
					_VlrPrincipal_PrcVenda_W = TearOff.VlrPrincipal_PrcVenda
				End If
				Return _VlrPrincipal_PrcVenda_W
			End Get
		End Property

		Public ReadOnly Property PorcSegJuros_prc() As WhereParameter 
			Get
				If _PorcSegJuros_prc_W Is Nothing Then
					_PorcSegJuros_prc_W = TearOff.PorcSegJuros_prc
				End If
				Return _PorcSegJuros_prc_W
			End Get
		End Property

		Public ReadOnly Property DataSegJuros_prc() As WhereParameter 
			Get
				If _DataSegJuros_prc_W Is Nothing Then
					_DataSegJuros_prc_W = TearOff.DataSegJuros_prc
				End If
				Return _DataSegJuros_prc_W
			End Get
		End Property

		Public ReadOnly Property CarenciaAtraso_prc() As WhereParameter 
			Get
				If _CarenciaAtraso_prc_W Is Nothing Then
					_CarenciaAtraso_prc_W = TearOff.CarenciaAtraso_prc
				End If
				Return _CarenciaAtraso_prc_W
			End Get
		End Property

		Public ReadOnly Property CarenciaAtrasoCorrecao_prc() As WhereParameter 
			Get
				If _CarenciaAtrasoCorrecao_prc_W Is Nothing Then
					_CarenciaAtrasoCorrecao_prc_W = TearOff.CarenciaAtrasoCorrecao_prc
				End If
				Return _CarenciaAtrasoCorrecao_prc_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern, for CobrarJurosProRata_prc.
		''' </summary>
		Public ReadOnly Property CobrarJurosProRata_prc() As WhereParameter 
			Get
				If _CobrarJurosProRata_prc_W Is Nothing Then
					_CobrarJurosProRata_prc_W = TearOff.CobrarJurosProRata_prc
				End If
				Return _CobrarJurosProRata_prc_W
			End Get
		End Property

		Public ReadOnly Property CobrarJurosProRataPrimeiroMes_prc() As WhereParameter 
			Get
				If _CobrarJurosProRataPrimeiroMes_prc_W Is Nothing Then
					_CobrarJurosProRataPrimeiroMes_prc_W = TearOff.CobrarJurosProRataPrimeiroMes_prc
				End If
				Return _CobrarJurosProRataPrimeiroMes_prc_W
			End Get
		End Property

		Public ReadOnly Property StatusVenda_ven() As WhereParameter 
			Get
				If _StatusVenda_ven_W Is Nothing Then
					_StatusVenda_ven_W = TearOff.StatusVenda_ven
				End If
				Return _StatusVenda_ven_W
			End Get
		End Property

		Public ReadOnly Property JurosAnual_ven() As WhereParameter 
			Get
				If _JurosAnual_ven_W Is Nothing Then
					_JurosAnual_ven_W = TearOff.JurosAnual_ven
				End If
				Return _JurosAnual_ven_W
			End Get
		End Property

		Public ReadOnly Property PeriodoMesJuros_ven() As WhereParameter 
			Get
				If _PeriodoMesJuros_ven_W Is Nothing Then
					_PeriodoMesJuros_ven_W = TearOff.PeriodoMesJuros_ven
				End If
				Return _PeriodoMesJuros_ven_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern. Its field _ParcelaReceberExcluidaVendaCancelada_prc_W is also
		''' cleared by WhereClauseReset.
		''' </summary>
		Public ReadOnly Property ParcelaReceberExcluidaVendaCancelada_prc() As WhereParameter 
			Get
				If _ParcelaReceberExcluidaVendaCancelada_prc_W Is Nothing Then
					_ParcelaReceberExcluidaVendaCancelada_prc_W = TearOff.ParcelaReceberExcluidaVendaCancelada_prc
				End If
				Return _ParcelaReceberExcluidaVendaCancelada_prc_W
			End Get
		End Property

		Public ReadOnly Property VlrDistDescAntecipAVP() As WhereParameter 
			Get
				If _VlrDistDescAntecipAVP_W Is Nothing Then
					_VlrDistDescAntecipAVP_W = TearOff.VlrDistDescAntecipAVP
				End If
				Return _VlrDistDescAntecipAVP_W
			End Get
		End Property

		Public ReadOnly Property DataProrrogacao_Prc() As WhereParameter 
			Get
				If _DataProrrogacao_Prc_W Is Nothing Then
					_DataProrrogacao_Prc_W = TearOff.DataProrrogacao_Prc
				End If
				Return _DataProrrogacao_Prc_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern, for NumCtp_Prc.
		''' </summary>
		Public ReadOnly Property NumCtp_Prc() As WhereParameter 
			Get
				If _NumCtp_Prc_W Is Nothing Then
					_NumCtp_Prc_W = TearOff.NumCtp_Prc
				End If
				Return _NumCtp_Prc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Prc() As WhereParameter 
			Get
				If _DataCad_Prc_W Is Nothing Then
					_DataCad_Prc_W = TearOff.DataCad_Prc
				End If
				Return _DataCad_Prc_W
			End Get
		End Property

		Public ReadOnly Property DataIniPeriodoAluguel_Prc() As WhereParameter 
			Get
				If _DataIniPeriodoAluguel_Prc_W Is Nothing Then
					_DataIniPeriodoAluguel_Prc_W = TearOff.DataIniPeriodoAluguel_Prc
				End If
				Return _DataIniPeriodoAluguel_Prc_W
			End Get
		End Property

		Public ReadOnly Property FechouVenda_prc() As WhereParameter 
			Get
				If _FechouVenda_prc_W Is Nothing Then
					_FechouVenda_prc_W = TearOff.FechouVenda_prc
				End If
				Return _FechouVenda_prc_W
			End Get
		End Property

		Public ReadOnly Property DataCadastro_prc() As WhereParameter 
			Get
				If _DataCadastro_prc_W Is Nothing Then
					_DataCadastro_prc_W = TearOff.DataCadastro_prc
				End If
				Return _DataCadastro_prc_W
			End Get
		End Property

		''' <summary>
		''' Last cached accessor in this file; like the others, it adds its condition only on the
		''' first read after creation or after a reset.
		''' </summary>
		Public ReadOnly Property DataVisao_prc() As WhereParameter 
			Get
				If _DataVisao_prc_W Is Nothing Then
					_DataVisao_prc_W = TearOff.DataVisao_prc
				End If
				Return _DataVisao_prc_W
			End Get
		End Property

		''' <summary>
		''' Sets every cached field back to Nothing and then flushes the entity query's where
		''' parameters. After this, each cached property's next read goes through TearOff again and
		''' registers a new parameter instead of returning one created before the reset.
		''' </summary>
		Public Sub WhereClauseReset()

		' Each assignment stands on its own and their order carries no meaning. When a column is
		' added, its field must be added to this list as well, or that column's cached parameter
		' survives resets and is handed back without being registered again.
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
		_JurosParc_Prc_W = Nothing
		_AmortParc_Prc_W = Nothing
		_GrupoIdx_Prc_W = Nothing
		' Clearing _Data_Prc_W makes the next Data_Prc read call TearOff.Data_Prc again.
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
		' Last cached field. Every field the properties above check against Nothing has been
		' cleared by this point.
		_DataVisao_prc_W = Nothing

			' Uses this clause's own _entity, the same entity the tear-off properties register
			' into through _clause._entity, so the flush acts on the query those parameters were
			' added to.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
	End Class	


#End Region	

End Class
