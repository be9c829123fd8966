' Declares, for an abstract SqlClientEntity subclass, a private nested holder MyFields that keeps
' one UAUADODB.Field reference per named item. The first group is public auto-properties and the
' second is bare private fields. The outer class is MustInherit, so it can only be created through
' a derived class. MyFields is Private, so its members are reachable only from code inside
' _ReceberRecebidaParcelas, never from derived classes. No declaration here has an initializer, so
' every reference starts as Nothing.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ReceberRecebidaParcelas
    Inherits SqlClientEntity

    Private Partial Class MyFields
        ''' <summary>
        ''' VB names are case-insensitive and each auto-property also reserves its underscore
        ''' name. A new member must therefore differ from every existing name and underscore
        ''' name in any casing: a field _Num_rrc, or a property NUM_RRC, would not compile
        ''' beside Num_rrc.
        ''' </summary>
        Public Property Num_rrc As UAUADODB.Field
        ''' <summary>
        ''' Each property, like Num_rrc above, holds a reference to a Field object rather than a
        ''' plain value. Code that dereferences Empresa_prc, or any sibling, before a Field has been
        ''' assigned to it fails with a NullReferenceException.
        ''' </summary>
        Public Property Empresa_prc As UAUADODB.Field
        Public Property Obra_Prc As UAUADODB.Field
        Public Property NumVend_prc As UAUADODB.Field
        Public Property ValorCorrecao_prcVenda As UAUADODB.Field
        Public Property ValorCorrecaoAtr_prcVenda As UAUADODB.Field
        Public Property ValorJurosParc_prcVenda As UAUADODB.Field
        Public Property ValorMulta_prcVenda As UAUADODB.Field
        Public Property ValorJuros_prcVenda As UAUADODB.Field
        Public Property ValorAcres_prcVenda As UAUADODB.Field
        Public Property ValorDesconto_prcVenda As UAUADODB.Field
        Public Property VlrDescAdiant_prcVenda As UAUADODB.Field
        Public Property ValDescontoCusta_prc As UAUADODB.Field
        Public Property ValDescontoImposto_prc As UAUADODB.Field
        Public Property VlCorrecaoEmb_prcVenda As UAUADODB.Field
        Public Property ValorResiduo_Prc As UAUADODB.Field
        Public Property Valor_PrcVenda As UAUADODB.Field
        ''' <summary>
        ''' Tipo_Prc and TIPO_ven differ only in their suffix. Because VB compares names without
        ''' regard to case, the different capitals in TIPO and Tipo do not tell them apart.
        ''' </summary>
        Public Property Tipo_Prc As UAUADODB.Field
        Public Property NumParc_prc As UAUADODB.Field
        Public Property NumParcGer_prc As UAUADODB.Field
        Public Property IdxReaj_Prc As UAUADODB.Field
        Public Property Multa_ven As UAUADODB.Field
        Public Property MultaFracionada_ven As UAUADODB.Field
        Public Property Juros_ven As UAUADODB.Field
        Public Property ComoParc_Prc As UAUADODB.Field
        Public Property TotParc_Prc As UAUADODB.Field
        Public Property ValorTaxaBol_Prc As UAUADODB.Field
        Public Property JurosParc_Prc As UAUADODB.Field
        Public Property AmortParc_Prc As UAUADODB.Field
        Public Property GrupoIdx_Prc As UAUADODB.Field
        Public Property Data_Prc As UAUADODB.Field
        Public Property DataCad_ven As UAUADODB.Field
        Public Property Data_ven As UAUADODB.Field
        Public Property DataCancel_ven As UAUADODB.Field
        Public Property DataCessao_ven As UAUADODB.Field
        Public Property DtIdxParc_Prc As UAUADODB.Field
        Public Property DtJurParc_Prc As UAUADODB.Field
        Public Property DataPror_prc As UAUADODB.Field
        Public Property DtParc_Prc As UAUADODB.Field
        Public Property BegEndParc_Prc As UAUADODB.Field
        Public Property CobrarMulta_prc As UAUADODB.Field
        Public Property CobrarCorrecao_prc As UAUADODB.Field
        Public Property CobrarJurosAtr_prc As UAUADODB.Field
        Public Property ValPrincipalReal_PrcVenda As UAUADODB.Field
        Public Property ValJurosReal_PrcVenda As UAUADODB.Field
        Public Property Cliente_Prc As UAUADODB.Field
        Public Property NomeCliente_ven As UAUADODB.Field
        Public Property Calculado_ven As UAUADODB.Field
        Public Property TIPO_ven As UAUADODB.Field
        ''' <summary>
        ''' The eleven properties from Cap_Prc through CapDescontoCusta_prc share the Cap prefix.
        ''' Their suffixes are written both as _Prc and _prc, which VB treats as the same text.
        ''' </summary>
        Public Property Cap_Prc As UAUADODB.Field
        Public Property CapCorrecaoAtr_Prc As UAUADODB.Field
        Public Property CapJuros_Prc As UAUADODB.Field
        Public Property CapCorrecao_Prc As UAUADODB.Field
        Public Property CapMulta_Prc As UAUADODB.Field
        Public Property CapJurosAtr_Prc As UAUADODB.Field
        Public Property CapAcrescimo_Prc As UAUADODB.Field
        Public Property CapDesconto_Prc As UAUADODB.Field
        Public Property CapDescontoAntec_Prc As UAUADODB.Field
        Public Property CapTaxaBol_prc As UAUADODB.Field
        Public Property CapDescontoCusta_prc As UAUADODB.Field
        Public Property ObraFiscal_Ven As UAUADODB.Field
        Public Property ValorTot_Ven As UAUADODB.Field
        Public Property VlrVendLiq_Ven As UAUADODB.Field
        Public Property ValorDeposito_Venda As UAUADODB.Field
        Public Property AntecipaJurosLinear_ven As UAUADODB.Field
        ''' <summary>
        ''' These auto-properties are declared Public, but they are only as visible as MyFields
        ''' itself, which is Private to the outer class. Outside _ReceberRecebidaParcelas none of
        ''' them can be named.
        ''' </summary>
        Public Property PeriodoMesReajuste_ven As UAUADODB.Field
        ''' <summary>
        ''' VB gives each auto-property a hidden backing field named with a leading underscore.
        ''' So ZerarCorrecaoNegativa_ven, or any name below without its underscore, can't be
        ''' added as an auto-property: it would clash with the existing field and has to be
        ''' written out with explicit Get and Set over that field.
        ''' </summary>
        Private _ZerarCorrecaoNegativa_ven As UAUADODB.Field
        ''' <summary>
        ''' Like _ZerarCorrecaoNegativa_ven above, this field and those below are Private to
        ''' MyFields. Even the enclosing _ReceberRecebidaParcelas cannot read or set them directly;
        ''' only code written inside MyFields can.
        ''' </summary>
        Private _JuroAtrasoMensal_ven As UAUADODB.Field
        Private _CapRepasse_Prc As UAUADODB.Field
        Private _CorrecaoCrescente_ven As UAUADODB.Field
        Private _Data_Dep As UAUADODB.Field
        Private _SPEDPisCofins_ven As UAUADODB.Field
        Private _ValProvisaoCurto_Ven As UAUADODB.Field
        Private _ValProvisaoLongo_Ven As UAUADODB.Field
        Private _CorrecaoAtrasoPerson_ven As UAUADODB.Field
        Private _VlrPrincipal_PrcVenda As UAUADODB.Field
        Private _PorcSegJuros_prc As UAUADODB.Field
        Private _DataSegJuros_prc As UAUADODB.Field
        Private _CarenciaAtraso_prc As UAUADODB.Field
        Private _CarenciaAtrasoCorrecao_prc As UAUADODB.Field
        Private _CobrarJurosProRata_prc As UAUADODB.Field
        Private _CobrarJurosProRataPrimeiroMes_prc As UAUADODB.Field
        ''' <summary>
        ''' _StatusVenda_ven and its neighbours also start as Nothing, so any code that uses one
        ''' must first assign it a Field.
        ''' </summary>
        Private _StatusVenda_ven As UAUADODB.Field
        Private _JurosAnual_ven As UAUADODB.Field
        Private _PeriodoMesJuros_ven As UAUADODB.Field
        Private _ParcelaReceberExcluidaVendaCancelada_prc As UAUADODB.Field
        Private _VlrDistDescAntecipAVP As UAUADODB.Field
        Private _DataProrrogacao_Prc As UAUADODB.Field
        Private _NumCtp_Prc As UAUADODB.Field
        Private _DataCad_Prc As UAUADODB.Field
        Private _DataIniPeriodoAluguel_Prc As UAUADODB.Field
        Private _FechouVenda_prc As UAUADODB.Field
        Private _DataCadastro_prc As UAUADODB.Field
        ''' <summary>
        ''' _DataVisao_prc ends the list. A field added after it gets the same Private access and
        ''' Nothing starting value as the fields above it.
        ''' </summary>
        Private _DataVisao_prc As UAUADODB.Field
    End Class

End Class
