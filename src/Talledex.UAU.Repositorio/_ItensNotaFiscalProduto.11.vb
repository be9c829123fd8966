' Supplies the column names for an abstract, partial entity class built on SqlClientEntity, so
' other code can name each column through a constant instead of repeating string literals. Every
' constant in ColumnNames holds a string identical to its own identifier. Code that builds queries
' or reads fields by name can use ColumnNames.X and stay in step with this list. The class is
' MustInherit, so it is only used through a concrete subclass. The MyFields nested class in this
' file contributes no compiled members, because its only declarations sit inside an #If False
' block.
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _ItensNotaFiscalProduto
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Column Names"

    ''' <summary>
    ''' ComVisible(False) keeps this nested class out of any COM type library built from the
    ''' assembly, whatever the visibility of the outer class. It holds only Const members, which COM
    ''' clients could not reach as members anyway.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' Each value must match the database column spelling exactly, because lookups and
        ''' generated SQL take the string as given. The identifier and the value are kept identical,
        ''' so renaming a column means editing both sides of the line. A name-based lookup in a
        ''' case-sensitive collection will not find the column if the casing differs.
        ''' </summary>
        Public Const Empresa_infp As String = "Empresa_infp"
        Public Const NumNf_infp As String = "NumNf_infp"
        Public Const Num_infp As String = "Num_infp"
        Public Const NumProd_infp As String = "NumProd_infp"
        Public Const DescrProd_infp As String = "DescrProd_infp"
        Public Const Unid_infp As String = "Unid_infp"
        Public Const Qtde_infp As String = "Qtde_infp"
        Public Const ValUnit_infp As String = "ValUnit_infp"
        Public Const PorcDescProd_infp As String = "PorcDescProd_infp"
        Public Const ValTotProd_infp As String = "ValTotProd_infp"
        ''' <summary>
        ''' A few constants end in "_Infp" with a capital I: PorcIPI_Infp, PorcICMS_Infp,
        ''' PorcReduc_Infp and ValBaseIcms_Infp. All the others end in "_infp". Keep each spelling
        ''' as it stands, because a case-sensitive comparison treats "PorcIPI_Infp" and
        ''' "PorcIPI_infp" as different keys.
        ''' </summary>
        Public Const PorcIPI_Infp As String = "PorcIPI_Infp"
        Public Const ValIpi_infp As String = "ValIpi_infp"
        Public Const IpiIncideICMS_infp As String = "IpiIncideICMS_infp"
        Public Const PorcICMS_Infp As String = "PorcICMS_Infp"
        Public Const PorcReduc_Infp As String = "PorcReduc_Infp"
        Public Const ValBaseIcms_Infp As String = "ValBaseIcms_Infp"
        Public Const ValIcmsProd_infp As String = "ValIcmsProd_infp"
        Public Const St_infp As String = "St_infp"
        Public Const ClassFisc_infp As String = "ClassFisc_infp"
        Public Const ValOutras_infp As String = "ValOutras_infp"
        Public Const ValIsenta_infp As String = "ValIsenta_infp"
        Public Const NCM_infp As String = "NCM_infp"
        Public Const ExTIPI_infp As String = "ExTIPI_infp"
        Public Const CFOP_infp As String = "CFOP_infp"
        Public Const IVA_infp As String = "IVA_infp"
        Public Const DebitaIPI_infp As String = "DebitaIPI_infp"
        Public Const PorcReducIPI_infp As String = "PorcReducIPI_infp"
        Public Const ValBaseIPI_infp As String = "ValBaseIPI_infp"
        Public Const ValOutrasIPI_infp As String = "ValOutrasIPI_infp"
        Public Const ValIsentaIPI_infp As String = "ValIsentaIPI_infp"
        Public Const ValFrete_infp As String = "ValFrete_infp"
        Public Const ValSeguro_infp As String = "ValSeguro_infp"
        Public Const ValDespAcess_infp As String = "ValDespAcess_infp"
        Public Const ValDesconto_infp As String = "ValDesconto_infp"
        ''' <summary>
        ''' From here the constants come in groups of four that share a shape (ValBase…, Val…,
        ''' ValOutras…, ValIsenta…), repeated for Frete, Seguro and DespAcess. When a new group is
        ''' added, all four names should be added together so the pattern stays regular.
        ''' </summary>
        Public Const ValBaseICMSFrete_infp As String = "ValBaseICMSFrete_infp"
        Public Const ValICMSFrete_infp As String = "ValICMSFrete_infp"
        Public Const ValOutrasFrete_infp As String = "ValOutrasFrete_infp"
        Public Const ValIsentaFrete_infp As String = "ValIsentaFrete_infp"
        Public Const ValBaseICMSSeguro_infp As String = "ValBaseICMSSeguro_infp"
        Public Const ValICMSSeguro_infp As String = "ValICMSSeguro_infp"
        Public Const ValOutrasSeguro_infp As String = "ValOutrasSeguro_infp"
        Public Const ValIsentaSeguro_infp As String = "ValIsentaSeguro_infp"
        Public Const ValBaseICMSDespAcess_infp As String = "ValBaseICMSDespAcess_infp"
        Public Const ValICMSDespAcess_infp As String = "ValICMSDespAcess_infp"
        Public Const ValOutrasDespAcess_infp As String = "ValOutrasDespAcess_infp"
        Public Const ValIsentaDespAcess_infp As String = "ValIsentaDespAcess_infp"
        Public Const ValBaseICMSSub_infp As String = "ValBaseICMSSub_infp"
        Public Const ValICMSSub_infp As String = "ValICMSSub_infp"
        Public Const PorcICMSSub_infp As String = "PorcICMSSub_infp"
        Public Const Tipo_infp As String = "Tipo_infp"
        Public Const NumSTPis_infp As String = "NumSTPis_infp"
        Public Const NumSTCofins_infp As String = "NumSTCofins_infp"
        Public Const ValBasePisDebito_infp As String = "ValBasePisDebito_infp"
        Public Const PorcPisDebito_infp As String = "PorcPisDebito_infp"
        Public Const ValPisDebito_infp As String = "ValPisDebito_infp"
        Public Const ValBaseCofinsDebito_infp As String = "ValBaseCofinsDebito_infp"
        Public Const PorcCofinsDebito_infp As String = "PorcCofinsDebito_infp"
        Public Const ValCofinsDebito_infp As String = "ValCofinsDebito_infp"
        Public Const CodigoEAN_infp As String = "CodigoEAN_infp"
        Public Const ModalidadeBaseICMS_infp As String = "ModalidadeBaseICMS_infp"
        Public Const ModalidadeBaseICMSSub_infp As String = "ModalidadeBaseICMSSub_infp"
        Public Const PorcMargemICMSSub_infp As String = "PorcMargemICMSSub_infp"
        Public Const PorcReducICMSSub_infp As String = "PorcReducICMSSub_infp"
        Public Const StIPI_infp As String = "StIPI_infp"
        Public Const MotivoDesoneracaoICMS_infp As String = "MotivoDesoneracaoICMS_infp"
        Public Const STPis_infp As String = "STPis_infp"
        Public Const STCofins_infp As String = "STCofins_infp"
        Public Const NumSTIcms_infp As String = "NumSTIcms_infp"
        ''' <summary>
        ''' The ValTot… names sit beside the per-part names above, but this class only names
        ''' columns. Nothing here computes or checks a total from its parts.
        ''' </summary>
        Public Const ValTotBaseICMS_infp As String = "ValTotBaseICMS_infp"
        Public Const ValTotICMS_infp As String = "ValTotICMS_infp"
        Public Const ValTotOutras_infp As String = "ValTotOutras_infp"
        Public Const ValTotIsenta_infp As String = "ValTotIsenta_infp"
        Public Const CodNatOper_infp As String = "CodNatOper_infp"
        Public Const NumSTIpi_infp As String = "NumSTIpi_infp"
        Public Const NumApi_infp As String = "NumApi_infp"
        Public Const CEST_infp As String = "CEST_infp"
        Public Const NumCSOSN_infp As String = "NumCSOSN_infp"
        Public Const CSOSN_infp As String = "CSOSN_infp"
        Public Const OrigemProduto_infp As String = "OrigemProduto_infp"
        Public Const PorcCreditoSimplesNacional_infp As String = "PorcCreditoSimplesNacional_infp"
        Public Const ValCreditoSimplesNacional_infp As String = "ValCreditoSimplesNacional_infp"
        ''' <summary>
        ''' This block repeats the four-name grouping for the IPI columns: Frete, then Seguro, then
        ''' DespAcess, then the ValTot…IPI totals. It follows the same order as the ICMS block
        ''' above.
        ''' </summary>
        Public Const ValBaseIPIFrete_infp As String = "ValBaseIPIFrete_infp"
        Public Const ValIPIFrete_infp As String = "ValIPIFrete_infp"
        Public Const ValOutrasIPIFrete_infp As String = "ValOutrasIPIFrete_infp"
        Public Const ValIsentaIPIFrete_infp As String = "ValIsentaIPIFrete_infp"
        Public Const ValBaseIPISeguro_infp As String = "ValBaseIPISeguro_infp"
        Public Const ValIPISeguro_infp As String = "ValIPISeguro_infp"
        Public Const ValOutrasIPISeguro_infp As String = "ValOutrasIPISeguro_infp"
        Public Const ValIsentaIPISeguro_infp As String = "ValIsentaIPISeguro_infp"
        Public Const ValBaseIPIDespAcess_infp As String = "ValBaseIPIDespAcess_infp"
        Public Const ValIPIDespAcess_infp As String = "ValIPIDespAcess_infp"
        Public Const ValOutrasIPIDespAcess_infp As String = "ValOutrasIPIDespAcess_infp"
        Public Const ValIsentaIPIDespAcess_infp As String = "ValIsentaIPIDespAcess_infp"
        Public Const ValTotBaseIPI_infp As String = "ValTotBaseIPI_infp"
        Public Const ValTotIPI_infp As String = "ValTotIPI_infp"
        Public Const ValTotOutrasIPI_infp As String = "ValTotOutrasIPI_infp"
        Public Const ValTotIsentaIPI_infp As String = "ValTotIsentaIPI_infp"
        Public Const NumMscPlc_infp As String = "NumMscPlc_infp"
        Public Const AnoPlc_infp As String = "AnoPlc_infp"
        Public Const ContaPlc_infp As String = "ContaPlc_infp"
        Public Const PorcICMSInter_infp As String = "PorcICMSInter_infp"
        Public Const PorcICMSUFDest_infp As String = "PorcICMSUFDest_infp"
        Public Const ValBaseICMSUFDest_infp As String = "ValBaseICMSUFDest_infp"
        Public Const ValICMSUFDest_infp As String = "ValICMSUFDest_infp"
        Public Const PorcICMSDiferido_infp As String = "PorcICMSDiferido_infp"
        Public Const ValICMSDiferido_infp As String = "ValICMSDiferido_infp"
        Public Const CodigoTbfi_infp As String = "CodigoTbfi_infp"
        ''' <summary>
        ''' This value is spelled exactly as the identifier, character for character. Any change to
        ''' it has to match the real column name in the database, not the neighbouring names.
        ''' </summary>
        Public Const ValCMSDesonerado_infp As String = "ValCMSDesonerado_infp"
        ''' <summary>
        ''' The constants from here to the end of the class form two parallel sets. Every name with
        ''' the "Reg" suffix further down has a counterpart of the same name without it in this
        ''' first set, for example STCBS_infp and STCBSReg_infp, or ValIBSUF_infp and
        ''' ValIBSUFReg_infp.
        ''' </summary>
        Public Const STCBS_infp As String = "STCBS_infp"
        Public Const NumSTCBS_infp As String = "NumSTCBS_infp"
        Public Const ClassTribCBS_infp As String = "ClassTribCBS_infp"
        Public Const NumCTCBS_infp As String = "NumCTCBS_infp"
        Public Const PorcCBS_infp As String = "PorcCBS_infp"
        Public Const PorcCBSEfetiva_infp As String = "PorcCBSEfetiva_infp"
        Public Const PorcIBSUF_infp As String = "PorcIBSUF_infp"
        Public Const PorcIBSUFEfetiva_infp As String = "PorcIBSUFEfetiva_infp"
        Public Const PorcIBSMunicipio_infp As String = "PorcIBSMunicipio_infp"
        Public Const PorcIBSMunicipioEfetiva_infp As String = "PorcIBSMunicipioEfetiva_infp"
        ''' <summary>
        ''' A single ValBaseCBSIBS_infp column serves both the CBS and the IBS values that follow.
        ''' The Reg set below has no base-value constant of its own.
        ''' </summary>
        Public Const ValBaseCBSIBS_infp As String = "ValBaseCBSIBS_infp"
        Public Const ValCBS_infp As String = "ValCBS_infp"
        Public Const ValIBSUF_infp As String = "ValIBSUF_infp"
        Public Const ValIBSMunicipio_infp As String = "ValIBSMunicipio_infp"
        Public Const PorcentReducaoCBS_infp As String = "PorcentReducaoCBS_infp"
        Public Const PorcentReducaoIBS_infp As String = "PorcentReducaoIBS_infp"
        ''' <summary>
        ''' The Reg set has ten names, one for each of its counterparts above. It has no Efetiva or
        ''' PorcentReducao entries, so code that walks the two sets side by side must not assume
        ''' they are the same length.
        ''' </summary>
        Public Const STCBSReg_infp As String = "STCBSReg_infp"
        Public Const NumSTCBSReg_infp As String = "NumSTCBSReg_infp"
        Public Const ClassTribCBSReg_infp As String = "ClassTribCBSReg_infp"
        Public Const NumCTCBSReg_infp As String = "NumCTCBSReg_infp"
        Public Const PorcCBSReg_infp As String = "PorcCBSReg_infp"
        Public Const PorcIBSUFReg_infp As String = "PorcIBSUFReg_infp"
        Public Const PorcIBSMunicipioReg_infp As String = "PorcIBSMunicipioReg_infp"
        Public Const ValCBSReg_infp As String = "ValCBSReg_infp"
        Public Const ValIBSUFReg_infp As String = "ValIBSUFReg_infp"
        Public Const ValIBSMunicipioReg_infp As String = "ValIBSMunicipioReg_infp"
    End Class

#End Region

#Region "Table Fields"

    Partial Private Class MyFields

#If False Then
        ''' <summary>
        ''' These property declarations sit inside #If False, so they are excluded from compilation
        ''' and add nothing to MyFields. They list only the first eighteen columns in ColumnNames,
        ''' in the same order, each typed as UAUADODB.Field. Changing the condition would compile
        ''' them into the partial class and could clash with members declared in other parts of
        ''' MyFields.
        ''' </summary>
        Public Property Empresa_infp As UAUADODB.Field
        Public Property NumNf_infp As UAUADODB.Field
        Public Property Num_infp As UAUADODB.Field
        Public Property NumProd_infp As UAUADODB.Field
        Public Property DescrProd_infp As UAUADODB.Field
        Public Property Unid_infp As UAUADODB.Field
        Public Property Qtde_infp As UAUADODB.Field
        Public Property ValUnit_infp As UAUADODB.Field
        Public Property PorcDescProd_infp As UAUADODB.Field
        Public Property ValTotProd_infp As UAUADODB.Field
        Public Property PorcIPI_Infp As UAUADODB.Field
        Public Property ValIpi_infp As UAUADODB.Field
        Public Property IpiIncideICMS_infp As UAUADODB.Field
        Public Property PorcICMS_Infp As UAUADODB.Field
        Public Property PorcReduc_Infp As UAUADODB.Field
        Public Property ValBaseIcms_Infp As UAUADODB.Field
        Public Property ValIcmsProd_infp As UAUADODB.Field
        Public Property St_infp As UAUADODB.Field
#End If

    End Class

#End Region

End Class
