' Declares one UAUADODB.Field property per column of the product-line table inside the private
' MyFields class nested in _ItensNotaFiscalProduto. Each property is named exactly like its
' ColumnNames constant, so a column name can be matched to its property by plain text. MyFields is
' Private, so only code inside _ItensNotaFiscalProduto can reach these properties. The class holds
' storage only: the properties are auto-properties with no logic, and every read or write of a
' column value goes through the Field object placed in its property.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ItensNotaFiscalProduto
    Inherits SqlClientEntity

#Region "Fields"
    Partial Private Class MyFields
#If False Then
        ''' <summary>
        ''' Each property holds one UAUADODB.Field of the current record, and values are read and
        ''' written through that field. An auto-property of this reference type starts as Nothing,
        ''' so using one before it is assigned throws NullReferenceException.
        ''' </summary>
        Public Property ClassFisc_infp As UAUADODB.Field
        Public Property ValOutras_infp As UAUADODB.Field
        Public Property ValIsenta_infp As UAUADODB.Field
        Public Property NCM_infp As UAUADODB.Field
        Public Property ExTIPI_infp As UAUADODB.Field
        Public Property CFOP_infp As UAUADODB.Field
        Public Property IVA_infp As UAUADODB.Field
        Public Property DebitaIPI_infp As UAUADODB.Field
        Public Property PorcReducIPI_infp As UAUADODB.Field
        Public Property ValBaseIPI_infp As UAUADODB.Field
        Public Property ValOutrasIPI_infp As UAUADODB.Field
        Public Property ValIsentaIPI_infp As UAUADODB.Field
        Public Property ValFrete_infp As UAUADODB.Field
        Public Property ValSeguro_infp As UAUADODB.Field
        Public Property ValDespAcess_infp As UAUADODB.Field
        Public Property ValDesconto_infp As UAUADODB.Field
        ''' <summary>
        ''' Freight, insurance and accessory expenses each get their own group of ICMS base, amount,
        ''' other and exempt values. A new charge type would need all four to match.
        ''' </summary>
        Public Property ValBaseICMSFrete_infp As UAUADODB.Field
        Public Property ValICMSFrete_infp As UAUADODB.Field
        Public Property ValOutrasFrete_infp As UAUADODB.Field
        Public Property ValIsentaFrete_infp As UAUADODB.Field
        Public Property ValBaseICMSSeguro_infp As UAUADODB.Field
        Public Property ValICMSSeguro_infp As UAUADODB.Field
        Public Property ValOutrasSeguro_infp As UAUADODB.Field
        Public Property ValIsentaSeguro_infp As UAUADODB.Field
        Public Property ValBaseICMSDespAcess_infp As UAUADODB.Field
        Public Property ValICMSDespAcess_infp As UAUADODB.Field
#End If
        ''' <summary>
        ''' The accessory-expense ICMS group closes here with its other and exempt fields. They keep
        ''' the same order as the base, ICMS, other and exempt ColumnNames constants, so the two
        ''' lists can be checked against each other line by line.
        ''' </summary>
        Public Property ValOutrasDespAcess_infp As UAUADODB.Field
        Public Property ValIsentaDespAcess_infp As UAUADODB.Field
        ''' <summary>
        ''' The substitution base, value and rate are three separate Fields, unrelated to the
        ''' product ICMS properties. The substitution modalidade, margin and reduction come later,
        ''' after the PIS, COFINS and EAN fields.
        ''' </summary>
        Public Property ValBaseICMSSub_infp As UAUADODB.Field
        Public Property ValICMSSub_infp As UAUADODB.Field
        Public Property PorcICMSSub_infp As UAUADODB.Field
        Public Property Tipo_infp As UAUADODB.Field
        ''' <summary>
        ''' NumSTPis_infp and NumSTCofins_infp sit here, while their partners STPis_infp and
        ''' STCofins_infp come further down. Nothing in this class links a pair, so each Field is
        ''' read and written on its own.
        ''' </summary>
        Public Property NumSTPis_infp As UAUADODB.Field
        Public Property NumSTCofins_infp As UAUADODB.Field
        ''' <summary>
        ''' The PIS debit base, rate and value are followed by the same three fields for COFINS, so
        ''' the six properties pair up by position.
        ''' </summary>
        Public Property ValBasePisDebito_infp As UAUADODB.Field
        Public Property PorcPisDebito_infp As UAUADODB.Field
        Public Property ValPisDebito_infp As UAUADODB.Field
        Public Property ValBaseCofinsDebito_infp As UAUADODB.Field
        Public Property PorcCofinsDebito_infp As UAUADODB.Field
        Public Property ValCofinsDebito_infp As UAUADODB.Field
        Public Property CodigoEAN_infp As UAUADODB.Field
        ''' <summary>
        ''' The modalidade for plain ICMS and the one for ICMS substitution are separate Fields, so
        ''' setting one leaves the other unchanged.
        ''' </summary>
        Public Property ModalidadeBaseICMS_infp As UAUADODB.Field
        Public Property ModalidadeBaseICMSSub_infp As UAUADODB.Field
        Public Property PorcMargemICMSSub_infp As UAUADODB.Field
        Public Property PorcReducICMSSub_infp As UAUADODB.Field
        Public Property StIPI_infp As UAUADODB.Field
        Public Property MotivoDesoneracaoICMS_infp As UAUADODB.Field
        Public Property STPis_infp As UAUADODB.Field
        Public Property STCofins_infp As UAUADODB.Field
        Public Property NumSTIcms_infp As UAUADODB.Field
        ''' <summary>
        ''' The four ValTot ICMS properties are plain Field holders like the rest, and nothing in
        ''' this class adds them up from the per-charge groups.
        ''' </summary>
        Public Property ValTotBaseICMS_infp As UAUADODB.Field
        Public Property ValTotICMS_infp As UAUADODB.Field
        Public Property ValTotOutras_infp As UAUADODB.Field
        Public Property ValTotIsenta_infp As UAUADODB.Field
        Public Property CodNatOper_infp As UAUADODB.Field
        Public Property NumSTIpi_infp As UAUADODB.Field
        Public Property NumApi_infp As UAUADODB.Field
        Public Property CEST_infp As UAUADODB.Field
        ''' <summary>
        ''' NumCSOSN_infp and CSOSN_infp form another Num/plain pair, each a Field of its own.
        ''' </summary>
        Public Property NumCSOSN_infp As UAUADODB.Field
        Public Property CSOSN_infp As UAUADODB.Field
        Public Property OrigemProduto_infp As UAUADODB.Field
        Public Property PorcCreditoSimplesNacional_infp As UAUADODB.Field
        Public Property ValCreditoSimplesNacional_infp As UAUADODB.Field
        ''' <summary>
        ''' These IPI groups for freight, insurance and accessory expenses follow the same
        ''' four-field layout as the ICMS groups above.
        ''' </summary>
        Public Property ValBaseIPIFrete_infp As UAUADODB.Field
        Public Property ValIPIFrete_infp As UAUADODB.Field
        Public Property ValOutrasIPIFrete_infp As UAUADODB.Field
        Public Property ValIsentaIPIFrete_infp As UAUADODB.Field
        Public Property ValBaseIPISeguro_infp As UAUADODB.Field
        Public Property ValIPISeguro_infp As UAUADODB.Field
        Public Property ValOutrasIPISeguro_infp As UAUADODB.Field
        Public Property ValIsentaIPISeguro_infp As UAUADODB.Field
        Public Property ValBaseIPIDespAcess_infp As UAUADODB.Field
        Public Property ValIPIDespAcess_infp As UAUADODB.Field
        Public Property ValOutrasIPIDespAcess_infp As UAUADODB.Field
        Public Property ValIsentaIPIDespAcess_infp As UAUADODB.Field
        ''' <summary>
        ''' The four ValTot IPI properties mirror the ValTot ICMS group above, with the same base,
        ''' value, other and exempt order.
        ''' </summary>
        Public Property ValTotBaseIPI_infp As UAUADODB.Field
        Public Property ValTotIPI_infp As UAUADODB.Field
        Public Property ValTotOutrasIPI_infp As UAUADODB.Field
        Public Property ValTotIsentaIPI_infp As UAUADODB.Field
        ''' <summary>
        ''' NumMscPlc_infp, AnoPlc_infp and ContaPlc_infp are three adjacent Fields, and the class
        ''' does not tie them together.
        ''' </summary>
        Public Property NumMscPlc_infp As UAUADODB.Field
        Public Property AnoPlc_infp As UAUADODB.Field
        Public Property ContaPlc_infp As UAUADODB.Field
        Public Property PorcICMSInter_infp As UAUADODB.Field
        Public Property PorcICMSUFDest_infp As UAUADODB.Field
        Public Property ValBaseICMSUFDest_infp As UAUADODB.Field
        Public Property ValICMSUFDest_infp As UAUADODB.Field
        Public Property PorcICMSDiferido_infp As UAUADODB.Field
        Public Property ValICMSDiferido_infp As UAUADODB.Field
        Public Property CodigoTbfi_infp As UAUADODB.Field
        Public Property ValCMSDesonerado_infp As UAUADODB.Field
        ''' <summary>
        ''' CBS and IBS have separate rate fields below but share one base field,
        ''' ValBaseCBSIBS_infp.
        ''' </summary>
        Public Property STCBS_infp As UAUADODB.Field
        ''' <summary>
        ''' STCBS_infp and NumSTCBS_infp form a pair, and so do ClassTribCBS_infp and NumCTCBS_infp.
        ''' Each of the four is its own Field.
        ''' </summary>
        Public Property NumSTCBS_infp As UAUADODB.Field
        Public Property ClassTribCBS_infp As UAUADODB.Field
        Public Property NumCTCBS_infp As UAUADODB.Field
        Public Property PorcCBS_infp As UAUADODB.Field
        Public Property PorcCBSEfetiva_infp As UAUADODB.Field
        Public Property PorcIBSUF_infp As UAUADODB.Field
        Public Property PorcIBSUFEfetiva_infp As UAUADODB.Field
        Public Property PorcIBSMunicipio_infp As UAUADODB.Field
        Public Property PorcIBSMunicipioEfetiva_infp As UAUADODB.Field
        Public Property ValBaseCBSIBS_infp As UAUADODB.Field
    End Class
#End Region

End Class
