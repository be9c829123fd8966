' The interface its ColumnNames class implements: one read-only property per column name.
Partial Public Class _RecebePgtoDiv
    ''' <summary>
    ''' Each of these members is ReadOnly, so code holding this interface can read the names but has
    ''' no setter to change them. Any class that implements the interface must supply every property
    ''' listed, so adding one here means adding it to each implementer too.
    ''' </summary>
    Public Interface _RecebePgtoDivColumnNames
        ReadOnly Property Empresa_Rpd() As String
        ReadOnly Property NumReceb_Rpd() As String
        ReadOnly Property TipoRpg_Rpd() As String
        ReadOnly Property NumCont_Rpd() As String
        ReadOnly Property NumParc_Rpd() As String
        ReadOnly Property NumVend_Rpd() As String
        ReadOnly Property Obra_Rpd() As String
        ReadOnly Property ParcType_Rpd() As String
        ReadOnly Property Tipo_Rpd() As String
        ReadOnly Property NumParcGer_Rpd() As String
        ReadOnly Property PercentValor_Rpd() As String
        ReadOnly Property PercentPrinc_Rpd() As String
        ReadOnly Property PercentCorr_Rpd() As String
        ReadOnly Property PercentJurComp_Rpd() As String
        ReadOnly Property PercentJurAtr_Rpd() As String
        ReadOnly Property PercentMultaAtr_Rpd() As String
        ReadOnly Property PercentAcres_Rpd() As String
        ReadOnly Property PercentDesc_Rpd() As String
        ReadOnly Property Cap_Rpd() As String
        ReadOnly Property PercentCorrAtr_Rpd() As String
        ReadOnly Property CapCorrecaoAtr_Rpd() As String
        ReadOnly Property CapJuros_Rpd() As String
        ReadOnly Property CapCorrecao_Rpd() As String
        ReadOnly Property CapMulta_Rpd() As String
        ReadOnly Property CapJurosAtr_Rpd() As String
        ReadOnly Property CapAcrescimo_Rpd() As String
        ReadOnly Property CapDesconto_Rpd() As String
        ReadOnly Property PercentDescAntec_Rpd() As String
        ReadOnly Property CapDescontoAntec_Rpd() As String
        ReadOnly Property PercentJurCompEmb_Rpd() As String
        ReadOnly Property PercentCorrEmb_Rpd() As String
        ReadOnly Property PercentTaxaBol_Rpd() As String
        ReadOnly Property CapTaxaBol_Rpd() As String
        ReadOnly Property ObraFiscal_Rpd() As String
        ReadOnly Property PercentDescontoCusta_Rpd() As String
        ReadOnly Property CapDescontoCusta_Rpd() As String
        ReadOnly Property PercentDescontoImposto_Rpd() As String
        ReadOnly Property HistLancRec_Rpd() As String
        ReadOnly Property CapRepasse_Rpd() As String
        ReadOnly Property DataContabil_Rpd() As String
        ''' <summary>
        ''' Visual Basic names ignore case, so the lowercase suffix on this member and the next
        ''' three does not change how they are implemented or called.
        ''' </summary>
        ReadOnly Property ValorPrincipalPrice_rpd() As String
        ReadOnly Property ValorJurosPrice_rpd() As String
        ReadOnly Property CapDescontoCondicional_rpd() As String
        ReadOnly Property PercentDescontoCondicional_rpd() As String
        ReadOnly Property NumMdr_Rpd() As String
    End Interface
End Class
