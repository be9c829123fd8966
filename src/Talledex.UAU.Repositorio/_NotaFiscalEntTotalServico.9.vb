' Defines, inside the abstract partial entity _NotaFiscalEntTotalServico (a SqlClientEntity
' subclass), a nested ColumnNames class holding one string constant for each column name the
' entity uses. Callers can then name columns through constants the compiler checks, not through
' loose string literals. The empty NotaFiscalEntTotalServicoColumnNames partial class adds nothing
' in this file. ComVisibleAttribute(False) keeps ColumnNames hidden from COM clients.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotaFiscalEntTotalServico
    Inherits SqlClientEntity

#Region " Nested Classes "

    Partial Public Class NotaFiscalEntTotalServicoColumnNames
    End Class

    ''' <summary>
    ''' Internal Class for Entity Type of NotaFiscalEntTotalServico.
    ''' Contains all the Column Names of the table.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' Each constant's value is spelled exactly as its identifier, including the _nfets suffix.
        ''' Const values are copied into calling code when it compiles, so changing a literal here
        ''' also means rebuilding the callers.
        ''' </summary>
        Public Const Empresa_nfets As String = "Empresa_nfets"
        Public Const NumNfe_nfets As String = "NumNfe_nfets"
        ''' <summary>
        ''' ISSNota_nfets has no counterpart for any other tax. It stands outside the per-tax blocks
        ''' that follow.
        ''' </summary>
        Public Const ISSNota_nfets As String = "ISSNota_nfets"
        ''' <summary>
        ''' From here to DeduzirNfINSS_nfets, columns come in blocks per tax: Porc, OrigemBaseCalc,
        ''' Val and DeduzirNf, for ISS, IRRF, PIS, COFINS, CSSL and INSS in that order.
        ''' ValTotServ_nfets sits inside the ISS block.
        ''' </summary>
        Public Const PorcISS_nfets As String = "PorcISS_nfets"
        Public Const ValTotServ_nfets As String = "ValTotServ_nfets"
        Public Const OrigemBaseCalcISS_nfets As String = "OrigemBaseCalcISS_nfets"
        Public Const ValISS_nfets As String = "ValISS_nfets"
        Public Const DeduzirNfISS_nfets As String = "DeduzirNfISS_nfets"
        Public Const PorcIRRF_nfets As String = "PorcIRRF_nfets"
        Public Const OrigemBaseCalcIRRF_nfets As String = "OrigemBaseCalcIRRF_nfets"
        Public Const ValIRRF_nfets As String = "ValIRRF_nfets"
        Public Const DeduzirNfIRRF_nfets As String = "DeduzirNfIRRF_nfets"
        Public Const PorcPIS_nfets As String = "PorcPIS_nfets"
        Public Const OrigemBaseCalcPIS_nfets As String = "OrigemBaseCalcPIS_nfets"
        Public Const ValPIS_nfets As String = "ValPIS_nfets"
        Public Const DeduzirNfPIS_nfets As String = "DeduzirNfPIS_nfets"
        Public Const PorcCOFINS_nfets As String = "PorcCOFINS_nfets"
        Public Const OrigemBaseCalcCOFINS_nfets As String = "OrigemBaseCalcCOFINS_nfets"
        Public Const ValCOFINS_nfets As String = "ValCOFINS_nfets"
        Public Const DeduzirNfCOFINS_nfets As String = "DeduzirNfCOFINS_nfets"
        ''' <summary>
        ''' This block spells the tax CSSL. NumCimpCSLL_nfets and CSLLPossuiDiferencaXML_nfets spell
        ''' it CSLL. Use each literal exactly as written, because a column name with the other
        ''' spelling will not match.
        ''' </summary>
        Public Const PorcCSSL_nfets As String = "PorcCSSL_nfets"
        Public Const OrigemBaseCalcCSSL_nfets As String = "OrigemBaseCalcCSSL_nfets"
        Public Const ValCSSL_nfets As String = "ValCSSL_nfets"
        Public Const DeduzirNfCSSL_nfets As String = "DeduzirNfCSSL_nfets"
        Public Const PorcINSS_nfets As String = "PorcINSS_nfets"
        Public Const OrigemBaseCalcINSS_nfets As String = "OrigemBaseCalcINSS_nfets"
        Public Const ValINSS_nfets As String = "ValINSS_nfets"
        Public Const DeduzirNfINSS_nfets As String = "DeduzirNfINSS_nfets"
        ''' <summary>
        ''' ValBenSociais_nfets is a single column and belongs to none of the per-tax groups.
        ''' </summary>
        Public Const ValBenSociais_nfets As String = "ValBenSociais_nfets"
        ''' <summary>
        ''' The CodImposto columns list ISS last, not first as in the blocks above. Do not rely on
        ''' declaration order to pair them with the other per-tax columns.
        ''' </summary>
        Public Const CodImpostoIRRF_nfets As String = "CodImpostoIRRF_nfets"
        Public Const CodImpostoPIS_nfets As String = "CodImpostoPIS_nfets"
        Public Const CodImpostoCOFINS_nfets As String = "CodImpostoCOFINS_nfets"
        Public Const CodImpostoCSSL_nfets As String = "CodImpostoCSSL_nfets"
        Public Const CodImpostoINSS_nfets As String = "CodImpostoINSS_nfets"
        Public Const CodImpostoISS_nfets As String = "CodImpostoISS_nfets"
        ''' <summary>
        ''' Each tax gets a Porc/Val pair of base-calculation columns here, in the same tax order as
        ''' the four-column blocks. This group uses the CSSL spelling.
        ''' </summary>
        Public Const PorcBaseCalculoISS_nfets As String = "PorcBaseCalculoISS_nfets"
        Public Const ValBaseCalculoISS_nfets As String = "ValBaseCalculoISS_nfets"
        Public Const PorcBaseCalculoIRRF_nfets As String = "PorcBaseCalculoIRRF_nfets"
        Public Const ValBaseCalculoIRRF_nfets As String = "ValBaseCalculoIRRF_nfets"
        Public Const PorcBaseCalculoPIS_nfets As String = "PorcBaseCalculoPIS_nfets"
        Public Const ValBaseCalculoPIS_nfets As String = "ValBaseCalculoPIS_nfets"
        Public Const PorcBaseCalculoCOFINS_nfets As String = "PorcBaseCalculoCOFINS_nfets"
        Public Const ValBaseCalculoCOFINS_nfets As String = "ValBaseCalculoCOFINS_nfets"
        Public Const PorcBaseCalculoCSSL_nfets As String = "PorcBaseCalculoCSSL_nfets"
        Public Const ValBaseCalculoCSSL_nfets As String = "ValBaseCalculoCSSL_nfets"
        Public Const PorcBaseCalculoINSS_nfets As String = "PorcBaseCalculoINSS_nfets"
        Public Const ValBaseCalculoINSS_nfets As String = "ValBaseCalculoINSS_nfets"
        ''' <summary>
        ''' IRRF alone has a ValParcDeduzir column. Only PIS and COFINS get base-and-value credit
        ''' pairs.
        ''' </summary>
        Public Const ValParcDeduzirIRRF_nfets As String = "ValParcDeduzirIRRF_nfets"
        Public Const ValBasePisCredito_nfets As String = "ValBasePisCredito_nfets"
        Public Const ValPisCredito_nfets As String = "ValPisCredito_nfets"
        Public Const ValBaseCofinsCredito_nfets As String = "ValBaseCofinsCredito_nfets"
        Public Const ValCofinsCredito_nfets As String = "ValCofinsCredito_nfets"
        ''' <summary>
        ''' The NumCimp columns return to the ISS-first order and use the CSLL spelling.
        ''' </summary>
        Public Const NumCimpISS_nfets As String = "NumCimpISS_nfets"
        Public Const NumCimpIRRF_nfets As String = "NumCimpIRRF_nfets"
        Public Const NumCimpPIS_nfets As String = "NumCimpPIS_nfets"
        Public Const NumCimpCOFINS_nfets As String = "NumCimpCOFINS_nfets"
        Public Const NumCimpCSLL_nfets As String = "NumCimpCSLL_nfets"
        Public Const NumCimpINSS_nfets As String = "NumCimpINSS_nfets"
        ''' <summary>
        ''' INSSAdicional has its own set of seven columns that mirror the INSS ones.
        ''' TipoINSSAdicional_nfets is the only Tipo column for any tax.
        ''' </summary>
        Public Const OrigemBaseCalcINSSAdicional_nfets As String = "OrigemBaseCalcINSSAdicional_nfets"
        Public Const PorcBaseCalculoINSSAdicional_nfets As String = "PorcBaseCalculoINSSAdicional_nfets"
        Public Const PorcINSSAdicional_nfets As String = "PorcINSSAdicional_nfets"
        Public Const DeduzirNfINSSAdicional_nfets As String = "DeduzirNfINSSAdicional_nfets"
        Public Const TipoINSSAdicional_nfets As String = "TipoINSSAdicional_nfets"
        Public Const ValINSSAdicional_nfets As String = "ValINSSAdicional_nfets"
        Public Const ValBaseCalculoINSSAdicional_nfets As String = "ValBaseCalculoINSSAdicional_nfets"
        ''' <summary>
        ''' Six PossuiDiferencaXML columns, one for each of ISS, IRRF, PIS, COFINS, CSLL and INSS.
        ''' No such column is declared for CBS or IBS.
        ''' </summary>
        Public Const ISSPossuiDiferencaXML_nfets As String = "ISSPossuiDiferencaXML_nfets"
        Public Const IRRFPossuiDiferencaXML_nfets As String = "IRRFPossuiDiferencaXML_nfets"
        Public Const PISPossuiDiferencaXML_nfets As String = "PISPossuiDiferencaXML_nfets"
        Public Const COFINSPossuiDiferencaXML_nfets As String = "COFINSPossuiDiferencaXML_nfets"
        Public Const CSLLPossuiDiferencaXML_nfets As String = "CSLLPossuiDiferencaXML_nfets"
        Public Const INSSPossuiDiferencaXML_nfets As String = "INSSPossuiDiferencaXML_nfets"
        ''' <summary>
        ''' Each CBS and IBS rate is paired with an Efetiva counterpart. IBS is split into UF and
        ''' Municipio parts, which gives six rate columns.
        ''' </summary>
        Public Const PorcCBS_nfets As String = "PorcCBS_nfets"
        Public Const PorcCBSEfetiva_nfets As String = "PorcCBSEfetiva_nfets"
        Public Const PorcIBSUF_nfets As String = "PorcIBSUF_nfets"
        Public Const PorcIBSUFEfetiva_nfets As String = "PorcIBSUFEfetiva_nfets"
        Public Const PorcIBSMunicipio_nfets As String = "PorcIBSMunicipio_nfets"
        Public Const PorcIBSMunicipioEfetiva_nfets As String = "PorcIBSMunicipioEfetiva_nfets"
        ''' <summary>
        ''' A single base column, ValBaseCBSIBS_nfets, comes before the three value columns for CBS,
        ''' IBS UF and IBS Municipio.
        ''' </summary>
        Public Const ValBaseCBSIBS_nfets As String = "ValBaseCBSIBS_nfets"
        Public Const ValCBS_nfets As String = "ValCBS_nfets"
        Public Const ValIBSUF_nfets As String = "ValIBSUF_nfets"
        Public Const ValIBSMunicipio_nfets As String = "ValIBSMunicipio_nfets"
        ''' <summary>
        ''' These NumCimp names shorten Municipio to Mun, unlike the rate and value columns above.
        ''' Take care when building names by pattern.
        ''' </summary>
        Public Const NumCimpCBS_nfets As String = "NumCimpCBS_nfets"
        Public Const NumCimpIBSUF_nfets As String = "NumCimpIBSUF_nfets"
        Public Const NumCimpIBSMun_nfets As String = "NumCimpIBSMun_nfets"
        ''' <summary>
        ''' Reduction percentages exist once for CBS and once for IBS as a whole. IBS is not split
        ''' into UF and Mun here.
        ''' </summary>
        Public Const PorcentReducaoCBS_nfets As String = "PorcentReducaoCBS_nfets"
        Public Const PorcentReducaoIBS_nfets As String = "PorcentReducaoIBS_nfets"
        ''' <summary>
        ''' These CodImposto columns also use the IBSUF and IBSMun forms, matching the NumCimp names
        ''' rather than the Porc and Val ones.
        ''' </summary>
        Public Const CodImpostoCBS_nfets As String = "CodImpostoCBS_nfets"
        Public Const CodImpostoIBSUF_nfets As String = "CodImpostoIBSUF_nfets"
        Public Const CodImpostoIBSMun_nfets As String = "CodImpostoIBSMun_nfets"


    End Class

#End Region
End Class
