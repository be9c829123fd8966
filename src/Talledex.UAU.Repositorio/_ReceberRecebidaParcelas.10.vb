' Supplies the column names of the _ReceberRecebidaParcelas entity as compile-time string
' constants, so callers can name a column through a checked identifier instead of retyping a
' literal. The class is MustInherit and derives from SqlClientEntity, and the names are reached
' through the nested ColumnNames class rather than through an instance. Every constant's value is
' the same text as its identifier, letter case included. Nothing here holds state or needs any
' order of calls.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ReceberRecebidaParcelas
    Inherits SqlClientEntity

    Partial Public Class ReceberRecebidaParcelasColumnNames
    End Class

    ''' <summary>
    ''' ComVisible(False) keeps ColumnNames out of any COM type library generated from the assembly,
    ''' even when the assembly itself is COM-visible.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' Const values are copied into each calling assembly when it compiles, so a changed value
        ''' reaches callers only after they are rebuilt; keep each value identical to its identifier
        ''' so a lookup by name finds the column.
        ''' </summary>
        Public Const Num_rrc As String = "Num_rrc"
        Public Const Empresa_prc As String = "Empresa_prc"
        ''' <summary>
        ''' Letter case varies between names, such as Empresa_prc beside Obra_Prc; the exact
        ''' spelling is kept because a case-sensitive comparison would treat prc and Prc as
        ''' different columns.
        ''' </summary>
        Public Const Obra_Prc As String = "Obra_Prc"
        Public Const NumVend_prc As String = "NumVend_prc"
        Public Const ValorCorrecao_prcVenda As String = "ValorCorrecao_prcVenda"
        Public Const ValorCorrecaoAtr_prcVenda As String = "ValorCorrecaoAtr_prcVenda"
        Public Const ValorJurosParc_prcVenda As String = "ValorJurosParc_prcVenda"
        Public Const ValorMulta_prcVenda As String = "ValorMulta_prcVenda"
        Public Const ValorJuros_prcVenda As String = "ValorJuros_prcVenda"
        Public Const ValorAcres_prcVenda As String = "ValorAcres_prcVenda"
        Public Const ValorDesconto_prcVenda As String = "ValorDesconto_prcVenda"
        Public Const VlrDescAdiant_prcVenda As String = "VlrDescAdiant_prcVenda"
        Public Const ValDescontoCusta_prc As String = "ValDescontoCusta_prc"
        Public Const ValDescontoImposto_prc As String = "ValDescontoImposto_prc"
        Public Const VlCorrecaoEmb_prcVenda As String = "VlCorrecaoEmb_prcVenda"
        Public Const ValorResiduo_Prc As String = "ValorResiduo_Prc"
        Public Const Valor_PrcVenda As String = "Valor_PrcVenda"
        Public Const Tipo_Prc As String = "Tipo_Prc"
        Public Const NumParc_prc As String = "NumParc_prc"
        Public Const NumParcGer_prc As String = "NumParcGer_prc"
        Public Const IdxReaj_Prc As String = "IdxReaj_Prc"
        Public Const Multa_ven As String = "Multa_ven"
        Public Const MultaFracionada_ven As String = "MultaFracionada_ven"
        Public Const Juros_ven As String = "Juros_ven"
        Public Const ComoParc_Prc As String = "ComoParc_Prc"
        Public Const TotParc_Prc As String = "TotParc_Prc"
        Public Const ValorTaxaBol_Prc As String = "ValorTaxaBol_Prc"
        Public Const JurosParc_Prc As String = "JurosParc_Prc"
        Public Const AmortParc_Prc As String = "AmortParc_Prc"
        Public Const GrupoIdx_Prc As String = "GrupoIdx_Prc"
        ''' <summary>
        ''' Date columns are not kept in one block: Data_Prc through DtParc_Prc sit together here,
        ''' while DataProrrogacao_Prc and DataCad_Prc appear further down as constants distinct from
        ''' DataPror_prc and DataCad_ven.
        ''' </summary>
        Public Const Data_Prc As String = "Data_Prc"
        Public Const DataCad_ven As String = "DataCad_ven"
        Public Const Data_ven As String = "Data_ven"
        Public Const DataCancel_ven As String = "DataCancel_ven"
        Public Const DataCessao_ven As String = "DataCessao_ven"
        Public Const DtIdxParc_Prc As String = "DtIdxParc_Prc"
        Public Const DtJurParc_Prc As String = "DtJurParc_Prc"
        Public Const DataPror_prc As String = "DataPror_prc"
        Public Const DtParc_Prc As String = "DtParc_Prc"
        Public Const BegEndParc_Prc As String = "BegEndParc_Prc"
        Public Const CobrarMulta_prc As String = "CobrarMulta_prc"
        Public Const CobrarCorrecao_prc As String = "CobrarCorrecao_prc"
        Public Const CobrarJurosAtr_prc As String = "CobrarJurosAtr_prc"
        Public Const ValPrincipalReal_PrcVenda As String = "ValPrincipalReal_PrcVenda"
        Public Const ValJurosReal_PrcVenda As String = "ValJurosReal_PrcVenda"
        Public Const Cliente_Prc As String = "Cliente_Prc"
        Public Const NomeCliente_ven As String = "NomeCliente_ven"
        Public Const Calculado_ven As String = "Calculado_ven"
        Public Const TIPO_ven As String = "TIPO_ven"
        Public Const Cap_Prc As String = "Cap_Prc"
        Public Const CapCorrecaoAtr_Prc As String = "CapCorrecaoAtr_Prc"
        Public Const CapJuros_Prc As String = "CapJuros_Prc"
        Public Const CapCorrecao_Prc As String = "CapCorrecao_Prc"
        Public Const CapMulta_Prc As String = "CapMulta_Prc"
        Public Const CapJurosAtr_Prc As String = "CapJurosAtr_Prc"
        Public Const CapAcrescimo_Prc As String = "CapAcrescimo_Prc"
        Public Const CapDesconto_Prc As String = "CapDesconto_Prc"
        Public Const CapDescontoAntec_Prc As String = "CapDescontoAntec_Prc"
        Public Const CapTaxaBol_prc As String = "CapTaxaBol_prc"
        Public Const CapDescontoCusta_prc As String = "CapDescontoCusta_prc"
        Public Const ObraFiscal_Ven As String = "ObraFiscal_Ven"
        Public Const ValorTot_Ven As String = "ValorTot_Ven"
        Public Const VlrVendLiq_Ven As String = "VlrVendLiq_Ven"
        Public Const ValorDeposito_Venda As String = "ValorDeposito_Venda"
        Public Const AntecipaJurosLinear_ven As String = "AntecipaJurosLinear_ven"
        Public Const PeriodoMesReajuste_ven As String = "PeriodoMesReajuste_ven"
        Public Const ZerarCorrecaoNegativa_ven As String = "ZerarCorrecaoNegativa_ven"
        Public Const JuroAtrasoMensal_ven As String = "JuroAtrasoMensal_ven"
        Public Const CapRepasse_Prc As String = "CapRepasse_Prc"
        Public Const CorrecaoCrescente_ven As String = "CorrecaoCrescente_ven"
        Public Const Data_Dep As String = "Data_Dep"
        Public Const SPEDPisCofins_ven As String = "SPEDPisCofins_ven"
        Public Const ValProvisaoCurto_Ven As String = "ValProvisaoCurto_Ven"
        Public Const ValProvisaoLongo_Ven As String = "ValProvisaoLongo_Ven"
        Public Const CorrecaoAtrasoPerson_ven As String = "CorrecaoAtrasoPerson_ven"
        Public Const VlrPrincipal_PrcVenda As String = "VlrPrincipal_PrcVenda"
        Public Const PorcSegJuros_prc As String = "PorcSegJuros_prc"
        Public Const DataSegJuros_prc As String = "DataSegJuros_prc"
        Public Const CarenciaAtraso_prc As String = "CarenciaAtraso_prc"
        Public Const CarenciaAtrasoCorrecao_prc As String = "CarenciaAtrasoCorrecao_prc"
        Public Const CobrarJurosProRata_prc As String = "CobrarJurosProRata_prc"
        Public Const CobrarJurosProRataPrimeiroMes_prc As String = "CobrarJurosProRataPrimeiroMes_prc"
        Public Const StatusVenda_ven As String = "StatusVenda_ven"
        Public Const JurosAnual_ven As String = "JurosAnual_ven"
        Public Const PeriodoMesJuros_ven As String = "PeriodoMesJuros_ven"
        Public Const ParcelaReceberExcluidaVendaCancelada_prc As String = "ParcelaReceberExcluidaVendaCancelada_prc"
        ''' <summary>
        ''' VlrDistDescAntecipAVP is the only name without an underscore suffix; it is used as it
        ''' stands.
        ''' </summary>
        Public Const VlrDistDescAntecipAVP As String = "VlrDistDescAntecipAVP"
        Public Const DataProrrogacao_Prc As String = "DataProrrogacao_Prc"
        Public Const NumCtp_Prc As String = "NumCtp_Prc"
        ''' <summary>
        ''' DataCad_ven, DataCad_Prc and DataCadastro_prc are three separate constants with three
        ''' different values, not aliases of one column.
        ''' </summary>
        Public Const DataCad_Prc As String = "DataCad_Prc"
        Public Const DataIniPeriodoAluguel_Prc As String = "DataIniPeriodoAluguel_Prc"
        Public Const FechouVenda_prc As String = "FechouVenda_prc"
        Public Const DataCadastro_prc As String = "DataCadastro_prc"
        ''' <summary>
        ''' DataVisao_prc is the last constant; a column name added after it should keep the same
        ''' pattern of a value equal to its identifier.
        ''' </summary>
        Public Const DataVisao_prc As String = "DataVisao_prc"
    End Class
End Class
