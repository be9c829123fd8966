' Declares, inside the abstract SqlClientEntity subclass _Vendas, a private holder type MyFields
' whose properties each keep one UAUADODB.Field reference, one per name from Empresa_ven through
' HistLancRec_ven.
Imports Talledex.UAU.DAL
Partial Public MustInherit Class _Vendas
    Inherits SqlClientEntity

    Partial Private Class MyFields

        ''' <summary>
        ''' Each property is auto-implemented with no initializer, so it reads as Nothing until code
        ''' inside _Vendas assigns a Field to it. Code reading any property must allow for Nothing
        ''' on one not yet set.
        ''' </summary>
        Public Property Empresa_ven As UAUADODB.Field

        Public Property Obra_Ven As UAUADODB.Field

        Public Property Num_Ven As UAUADODB.Field

        Public Property Contrato_Ven As UAUADODB.Field

        Public Property Vendedor_Ven As UAUADODB.Field

        Public Property Cliente_Ven As UAUADODB.Field

        Public Property ValorTot_Ven As UAUADODB.Field

        Public Property Juros_Ven As UAUADODB.Field

        Public Property Multa_Ven As UAUADODB.Field

        Public Property Desconto_Ven As UAUADODB.Field

        Public Property User_Ven As UAUADODB.Field

        Public Property IntExt_Ven As UAUADODB.Field

        Public Property Data_Ven As UAUADODB.Field

        Public Property Status_Ven As UAUADODB.Field

        Public Property UserStatus_Ven As UAUADODB.Field

        Public Property Acrescimo_Ven As UAUADODB.Field

        Public Property PlanoIndexador_Ven As UAUADODB.Field

        Public Property JurContrato_ven As UAUADODB.Field

        Public Property Adiantamento_ven As UAUADODB.Field

        Public Property StatusEscritura_Ven As UAUADODB.Field

        Public Property StatusCobranca_Ven As UAUADODB.Field

        Public Property VlrCorretagem_Ven As UAUADODB.Field

        Public Property VlrLiberarCorretor_Ven As UAUADODB.Field

        Public Property ReajusteAnual_Ven As UAUADODB.Field

        Public Property GerarResiduo_Ven As UAUADODB.Field

        Public Property CarenciaAtraso_Ven As UAUADODB.Field

        Public Property RetroagirIdx_Ven As UAUADODB.Field

        Public Property DataBaseResiduo_Ven As UAUADODB.Field

        Public Property CorrecaoAtr_Ven As UAUADODB.Field

        Public Property CorrecaoProRata_Ven As UAUADODB.Field

        Public Property Anexos_ven As UAUADODB.Field

        ''' <summary>
        ''' MyFields is Private, so classes deriving from the MustInherit _Vendas cannot name this
        ''' type or reach these Public properties directly. Only members declared inside _Vendas
        ''' can.
        ''' </summary>
        Public Property DataCessao_Ven As UAUADODB.Field

        Public Property DataCancel_Ven As UAUADODB.Field

        Public Property CodDvg_Ven As UAUADODB.Field

        Public Property NumFin_Ven As UAUADODB.Field

        Public Property AniversarioContr_Ven As UAUADODB.Field

        Public Property CobrarTaxaBol_Ven As UAUADODB.Field

        Public Property DataCad_Ven As UAUADODB.Field

        Public Property AlmoxCentral_Ven As UAUADODB.Field

        Public Property ObraFiscal_Ven As UAUADODB.Field

        Public Property TipoVenda_Ven As UAUADODB.Field

        Public Property DiaRepasse_Ven As UAUADODB.Field

        Public Property ValProvisaoCurto_Ven As UAUADODB.Field

        Public Property ValProvisaoLongo_Ven As UAUADODB.Field

        Public Property CapProvisaoCurto_Ven As UAUADODB.Field

        Public Property CapProvisaoLongo_Ven As UAUADODB.Field

        ''' <summary>
        ''' Visual Basic names are case-insensitive, so the mix of _Ven and _ven suffixes does not
        ''' make names distinct. A new property whose name differs from an existing one only by
        ''' letter case would not compile.
        ''' </summary>
        Public Property CarenciaAtrasoCorrecao_ven As UAUADODB.Field

        Public Property AntecipaCorrecao_ven As UAUADODB.Field

        Public Property CobrarJurosRecPosChave_ven As UAUADODB.Field

        Public Property DataIniContrato_Ven As UAUADODB.Field

        Public Property DataFimContrato_Ven As UAUADODB.Field

        Public Property TipoFianca_ven As UAUADODB.Field

        Public Property Txt1Fianca_ven As UAUADODB.Field

        Public Property Txt2Fianca_ven As UAUADODB.Field

        Public Property Txt3Fianca_ven As UAUADODB.Field

        Public Property DataFianca_ven As UAUADODB.Field

        Public Property ValFianca_ven As UAUADODB.Field

        Public Property NomeSegIncendio_ven As UAUADODB.Field

        Public Property ApoliceSegIncendio_ven As UAUADODB.Field

        Public Property ValSegIncendio_ven As UAUADODB.Field

        Public Property DataVencSegIncendio_ven As UAUADODB.Field

        Public Property MultaFracionada_ven As UAUADODB.Field

        Public Property AntecipaJurosLinear_ven As UAUADODB.Field

        Public Property ValDescontoImposto_ven As UAUADODB.Field

        Public Property PeriodoMesReajuste_ven As UAUADODB.Field

        Public Property HistLanc_ven As UAUADODB.Field

        ''' <summary>
        ''' Like every property above, this one has only default accessors, so no check or
        ''' conversion runs when a Field is assigned or read.
        ''' </summary>
        Public Property HistLancRec_ven As UAUADODB.Field

    End Class

End Class
