' Supplies the fixed column names and parameter definitions that data-access code uses to read and
' write rows whose columns all end in _nfets, inside an abstract entity derived from
' SqlClientEntity. The nested Parameters class builds ADODB parameter objects for a group of CBS
' and IBS rate, amount, code and counter columns. Each parameter is named after its matching
' column with an @ prefix. The nested NotaFiscalEntTotalServicoColumnNames class returns every
' column name as a plain string through instance properties, so COM clients can read them too.
' Neither nested class holds a field; every value is produced inside a getter, so members can be
' read in any order and any number of times.
Imports Talledex.UAU.DAL

Imports UAUADODB
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _NotaFiscalEntTotalServico
    Inherits SqlClientEntity
Partial Public Class Parameters
        Public Shared ReadOnly Property PorcCBSEfetiva_nfets As Parameter
            Get
                ' Every Porc and PorcentReducao parameter in this class passes adDouble with the
                ' pair 18 and 15S, and every Val amount passes 18 and 2S. A new rate should copy
                ' 18, 15 and a new amount 18, 2 to stay in line. The S suffix makes the literal a
                ' Short.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcCBSEfetiva_nfets", _
                    DataTypeEnum.adDouble, 18, 15S)
            End Get
        End Property
        Public Shared ReadOnly Property PorcIBSUF_nfets As Parameter
            Get
                ' Follows the same 18, 15 rate pattern as the CBS effective rate, here for the UF
                ' share of IBS.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcIBSUF_nfets", _
                    DataTypeEnum.adDouble, 18, 15S)
            End Get
        End Property
        Public Shared ReadOnly Property PorcIBSUFEfetiva_nfets As Parameter
            Get
                ' The nominal UF rate above and this effective UF rate are separate parameters, so
                ' both values can be bound in one command.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcIBSUFEfetiva_nfets", _
                    DataTypeEnum.adDouble, 18, 15S)
            End Get
        End Property
        Public Shared ReadOnly Property PorcIBSMunicipio_nfets As Parameter
            Get
                ' Municipal IBS rate, with the same 18, 15 figures as the UF rate so that both
                ' shares are handled alike.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcIBSMunicipio_nfets", _
                    DataTypeEnum.adDouble, 18, 15S)
            End Get
        End Property
        Public Shared ReadOnly Property PorcIBSMunicipioEfetiva_nfets As Parameter
            Get
                ' Effective municipal rate; it pairs with the nominal one above just as the UF
                ' pair does.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcIBSMunicipioEfetiva_nfets", _
                    DataTypeEnum.adDouble, 18, 15S)
            End Get
        End Property
        Public Shared ReadOnly Property ValBaseCBSIBS_nfets As Parameter
            Get
                ' A single base-amount parameter covers both CBS and IBS, while the rates and
                ' amounts are split by tax and level. It uses the 18, 2 money pattern.
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCBSIBS_nfets", _
                    DataTypeEnum.adDouble, 18, 2S)
            End Get
        End Property
        Public Shared ReadOnly Property ValCBS_nfets As Parameter
            Get
                ' CBS amount, 18, 2 like the other Val parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@ValCBS_nfets", _
                    DataTypeEnum.adDouble, 18, 2S)
            End Get
        End Property
        Public Shared ReadOnly Property ValIBSUF_nfets As Parameter
            Get
                ' IBS amount for the UF level; it has the same shape as ValCBS_nfets.
                Return UAUADODBUtil.CriaADODBAParameter("@ValIBSUF_nfets", _
                    DataTypeEnum.adDouble, 18, 2S)
            End Get
        End Property
        Public Shared ReadOnly Property ValIBSMunicipio_nfets As Parameter
            Get
                ' IBS amount for the municipal level, which completes the three amounts that sit
                ' beside the one shared base.
                Return UAUADODBUtil.CriaADODBAParameter("@ValIBSMunicipio_nfets", _
                    DataTypeEnum.adDouble, 18, 2S)
            End Get
        End Property
        Public Shared ReadOnly Property NumCimpCBS_nfets As Parameter
            Get
                ' The counter parameters pass SqlDbType.Int from System.Data instead of an ADODB
                ' DataTypeEnum value. They give only three arguments, with 0 as the size, so any
                ' new integer parameter should copy this call form exactly.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpCBS_nfets", _
                    SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumCimpIBSUF_nfets As Parameter
            Get
                ' UF counter, with the same Int, 0 form as the CBS counter.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpIBSUF_nfets", _
                    SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumCimpIBSMun_nfets As Parameter
            Get
                ' The suffix here is IBSMun, not IBSMunicipio as in the rate and amount names. The
                ' string must be kept exactly as it is, because it has to match the column.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpIBSMun_nfets", _
                    SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PorcentReducaoCBS_nfets As Parameter
            Get
                ' Reduction percentages use the 18, 15 rate figures, one for CBS and one for IBS.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcentReducaoCBS_nfets", _
                    DataTypeEnum.adDouble, 18, 15S)
            End Get
        End Property
        Public Shared ReadOnly Property PorcentReducaoIBS_nfets As Parameter
            Get
                ' There is one IBS reduction for both the UF and municipal levels, unlike the
                ' separate UF and municipal rates.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcentReducaoIBS_nfets", _
                    DataTypeEnum.adDouble, 18, 15S)
            End Get
        End Property
        Public Shared ReadOnly Property CodImpostoCBS_nfets As Parameter
            Get
                ' Tax codes are VarChar with 10 passed as the length, so code values for these
                ' three parameters are expected to fit in 10 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@CodImpostoCBS_nfets", _
                    SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property CodImpostoIBSUF_nfets As Parameter
            Get
                ' UF code, with the same VarChar, 10 form as the CBS code.
                Return UAUADODBUtil.CriaADODBAParameter("@CodImpostoIBSUF_nfets", _
                    SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property CodImpostoIBSMun_nfets As Parameter
            Get
                ' Municipal code; like its counter, it uses the IBSMun suffix.
                Return UAUADODBUtil.CriaADODBAParameter("@CodImpostoIBSMun_nfets", _
                    SqlDbType.VarChar, 10)
            End Get
        End Property
End Class
    <ComClass()> _
    Partial Public Class NotaFiscalEntTotalServicoColumnNames
        ''' <summary>
        ''' ComClass exposes this class to COM, and COM clients can only create it through a public
        ''' parameterless constructor. Removing this constructor or adding required arguments would
        ''' break that.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' These names are instance properties, not Shared ones, because COM sees only instance
        ''' members. Callers therefore need an object: New
        ''' NotaFiscalEntTotalServicoColumnNames().Empresa_nfets returns "Empresa_nfets". Each
        ''' property returns a string identical to its own name.
        ''' </summary>
        Public ReadOnly Property Empresa_nfets() As String
            Get
                Return "Empresa_nfets"
            End Get
        End Property
        Public ReadOnly Property NumNfe_nfets() As String
            Get
                Return "NumNfe_nfets"
            End Get
        End Property
        ''' <summary>
        ''' From here the columns come in per-tax groups of rate, base origin, amount and deduct
        ''' flag. ISS also has this extra ISSNota_nfets column ahead of its rate.
        ''' </summary>
        Public ReadOnly Property ISSNota_nfets() As String
            Get
                Return "ISSNota_nfets"
            End Get
        End Property
        Public ReadOnly Property PorcISS_nfets() As String
            Get
                Return "PorcISS_nfets"
            End Get
        End Property
        Public ReadOnly Property ValTotServ_nfets() As String
            Get
                Return "ValTotServ_nfets"
            End Get
        End Property
        Public ReadOnly Property OrigemBaseCalcISS_nfets() As String
            Get
                Return "OrigemBaseCalcISS_nfets"
            End Get
        End Property
        Public ReadOnly Property ValISS_nfets() As String
            Get
                Return "ValISS_nfets"
            End Get
        End Property
        Public ReadOnly Property DeduzirNfISS_nfets() As String
            Get
                Return "DeduzirNfISS_nfets"
            End Get
        End Property
        ''' <summary>
        ''' The IRRF group repeats the ISS layout: Porc, OrigemBaseCalc, Val and DeduzirNf, in that
        ''' order.
        ''' </summary>
        Public ReadOnly Property PorcIRRF_nfets() As String
            Get
                Return "PorcIRRF_nfets"
            End Get
        End Property
        Public ReadOnly Property OrigemBaseCalcIRRF_nfets() As String
            Get
                Return "OrigemBaseCalcIRRF_nfets"
            End Get
        End Property
        Public ReadOnly Property ValIRRF_nfets() As String
            Get
                Return "ValIRRF_nfets"
            End Get
        End Property
        Public ReadOnly Property DeduzirNfIRRF_nfets() As String
            Get
                Return "DeduzirNfIRRF_nfets"
            End Get
        End Property
        ''' <summary>
        ''' PIS group, with the same four-column layout.
        ''' </summary>
        Public ReadOnly Property PorcPIS_nfets() As String
            Get
                Return "PorcPIS_nfets"
            End Get
        End Property
        Public ReadOnly Property OrigemBaseCalcPIS_nfets() As String
            Get
                Return "OrigemBaseCalcPIS_nfets"
            End Get
        End Property
        Public ReadOnly Property ValPIS_nfets() As String
            Get
                Return "ValPIS_nfets"
            End Get
        End Property
        Public ReadOnly Property DeduzirNfPIS_nfets() As String
            Get
                Return "DeduzirNfPIS_nfets"
            End Get
        End Property
        ''' <summary>
        ''' COFINS group, with the same four-column layout.
        ''' </summary>
        Public ReadOnly Property PorcCOFINS_nfets() As String
            Get
                Return "PorcCOFINS_nfets"
            End Get
        End Property
        Public ReadOnly Property OrigemBaseCalcCOFINS_nfets() As String
            Get
                Return "OrigemBaseCalcCOFINS_nfets"
            End Get
        End Property
        Public ReadOnly Property ValCOFINS_nfets() As String
            Get
                Return "ValCOFINS_nfets"
            End Get
        End Property
        Public ReadOnly Property DeduzirNfCOFINS_nfets() As String
            Get
                Return "DeduzirNfCOFINS_nfets"
            End Get
        End Property
        ''' <summary>
        ''' This group spells the tax CSSL in its names, while the NumCimp and PossuiDiferencaXML
        ''' columns further down spell it CSLL. Each string has to stay exactly as written, because
        ''' it is a literal column name.
        ''' </summary>
        Public ReadOnly Property PorcCSSL_nfets() As String
            Get
                Return "PorcCSSL_nfets"
            End Get
        End Property
        Public ReadOnly Property OrigemBaseCalcCSSL_nfets() As String
            Get
                Return "OrigemBaseCalcCSSL_nfets"
            End Get
        End Property
        Public ReadOnly Property ValCSSL_nfets() As String
            Get
                Return "ValCSSL_nfets"
            End Get
        End Property
        Public ReadOnly Property DeduzirNfCSSL_nfets() As String
            Get
                Return "DeduzirNfCSSL_nfets"
            End Get
        End Property
        ''' <summary>
        ''' INSS group, with the same four-column layout. The INSS additional columns come later as
        ''' a separate group.
        ''' </summary>
        Public ReadOnly Property PorcINSS_nfets() As String
            Get
                Return "PorcINSS_nfets"
            End Get
        End Property
        Public ReadOnly Property OrigemBaseCalcINSS_nfets() As String
            Get
                Return "OrigemBaseCalcINSS_nfets"
            End Get
        End Property
        Public ReadOnly Property ValINSS_nfets() As String
            Get
                Return "ValINSS_nfets"
            End Get
        End Property
        Public ReadOnly Property DeduzirNfINSS_nfets() As String
            Get
                Return "DeduzirNfINSS_nfets"
            End Get
        End Property
        ''' <summary>
        ''' This single value column does not belong to any of the per-tax groups.
        ''' </summary>
        Public ReadOnly Property ValBenSociais_nfets() As String
            Get
                Return "ValBenSociais_nfets"
            End Get
        End Property
        ''' <summary>
        ''' The tax-code columns start here, one for each tax. The IRRF code comes first, and the
        ''' ISS code comes last.
        ''' </summary>
        Public ReadOnly Property CodImpostoIRRF_nfets() As String
            Get
                Return "CodImpostoIRRF_nfets"
            End Get
        End Property
        Public ReadOnly Property CodImpostoPIS_nfets() As String
            Get
                Return "CodImpostoPIS_nfets"
            End Get
        End Property
        Public ReadOnly Property CodImpostoCOFINS_nfets() As String
            Get
                Return "CodImpostoCOFINS_nfets"
            End Get
        End Property
        Public ReadOnly Property CodImpostoCSSL_nfets() As String
            Get
                Return "CodImpostoCSSL_nfets"
            End Get
        End Property
        Public ReadOnly Property CodImpostoINSS_nfets() As String
            Get
                Return "CodImpostoINSS_nfets"
            End Get
        End Property
        Public ReadOnly Property CodImpostoISS_nfets() As String
            Get
                Return "CodImpostoISS_nfets"
            End Get
        End Property
        ''' <summary>
        ''' Each tax also has a pair made of a base-calculation percentage and a base-calculation
        ''' value, starting with ISS.
        ''' </summary>
        Public ReadOnly Property PorcBaseCalculoISS_nfets() As String
            Get
                Return "PorcBaseCalculoISS_nfets"
            End Get
        End Property
        Public ReadOnly Property ValBaseCalculoISS_nfets() As String
            Get
                Return "ValBaseCalculoISS_nfets"
            End Get
        End Property
        Public ReadOnly Property PorcBaseCalculoIRRF_nfets() As String
            Get
                Return "PorcBaseCalculoIRRF_nfets"
            End Get
        End Property
        Public ReadOnly Property ValBaseCalculoIRRF_nfets() As String
            Get
                Return "ValBaseCalculoIRRF_nfets"
            End Get
        End Property
        Public ReadOnly Property PorcBaseCalculoPIS_nfets() As String
            Get
                Return "PorcBaseCalculoPIS_nfets"
            End Get
        End Property
        Public ReadOnly Property ValBaseCalculoPIS_nfets() As String
            Get
                Return "ValBaseCalculoPIS_nfets"
            End Get
        End Property
        Public ReadOnly Property PorcBaseCalculoCOFINS_nfets() As String
            Get
                Return "PorcBaseCalculoCOFINS_nfets"
            End Get
        End Property
        Public ReadOnly Property ValBaseCalculoCOFINS_nfets() As String
            Get
                Return "ValBaseCalculoCOFINS_nfets"
            End Get
        End Property
        Public ReadOnly Property PorcBaseCalculoCSSL_nfets() As String
            Get
                Return "PorcBaseCalculoCSSL_nfets"
            End Get
        End Property
        Public ReadOnly Property ValBaseCalculoCSSL_nfets() As String
            Get
                Return "ValBaseCalculoCSSL_nfets"
            End Get
        End Property
        Public ReadOnly Property PorcBaseCalculoINSS_nfets() As String
            Get
                Return "PorcBaseCalculoINSS_nfets"
            End Get
        End Property
        Public ReadOnly Property ValBaseCalculoINSS_nfets() As String
            Get
                Return "ValBaseCalculoINSS_nfets"
            End Get
        End Property
        ''' <summary>
        ''' This IRRF-only amount sits outside the Porc/Val pattern.
        ''' </summary>
        Public ReadOnly Property ValParcDeduzirIRRF_nfets() As String
            Get
                Return "ValParcDeduzirIRRF_nfets"
            End Get
        End Property
        ''' <summary>
        ''' The PIS and COFINS credit columns come as base and amount pairs, and only these two
        ''' taxes have them here.
        ''' </summary>
        Public ReadOnly Property ValBasePisCredito_nfets() As String
            Get
                Return "ValBasePisCredito_nfets"
            End Get
        End Property
        Public ReadOnly Property ValPisCredito_nfets() As String
            Get
                Return "ValPisCredito_nfets"
            End Get
        End Property
        Public ReadOnly Property ValBaseCofinsCredito_nfets() As String
            Get
                Return "ValBaseCofinsCredito_nfets"
            End Get
        End Property
        Public ReadOnly Property ValCofinsCredito_nfets() As String
            Get
                Return "ValCofinsCredito_nfets"
            End Get
        End Property
        ''' <summary>
        ''' These are counter columns, one for each tax. The CBS and IBS counters further down are
        ''' the only ones that also have Int parameters in Parameters.
        ''' </summary>
        Public ReadOnly Property NumCimpISS_nfets() As String
            Get
                Return "NumCimpISS_nfets"
            End Get
        End Property
        Public ReadOnly Property NumCimpIRRF_nfets() As String
            Get
                Return "NumCimpIRRF_nfets"
            End Get
        End Property
        Public ReadOnly Property NumCimpPIS_nfets() As String
            Get
                Return "NumCimpPIS_nfets"
            End Get
        End Property
        Public ReadOnly Property NumCimpCOFINS_nfets() As String
            Get
                Return "NumCimpCOFINS_nfets"
            End Get
        End Property
        ''' <summary>
        ''' The spelling here is CSLL, not the CSSL used by the earlier CSSL columns.
        ''' </summary>
        Public ReadOnly Property NumCimpCSLL_nfets() As String
            Get
                Return "NumCimpCSLL_nfets"
            End Get
        End Property
        Public ReadOnly Property NumCimpINSS_nfets() As String
            Get
                Return "NumCimpINSS_nfets"
            End Get
        End Property
        ''' <summary>
        ''' INSS additional has its own full set: origin, base percentage, rate, deduct flag, a type
        ''' column, amount and base value.
        ''' </summary>
        Public ReadOnly Property OrigemBaseCalcINSSAdicional_nfets() As String
            Get
                Return "OrigemBaseCalcINSSAdicional_nfets"
            End Get
        End Property
        Public ReadOnly Property PorcBaseCalculoINSSAdicional_nfets() As String
            Get
                Return "PorcBaseCalculoINSSAdicional_nfets"
            End Get
        End Property
        Public ReadOnly Property PorcINSSAdicional_nfets() As String
            Get
                Return "PorcINSSAdicional_nfets"
            End Get
        End Property
        Public ReadOnly Property DeduzirNfINSSAdicional_nfets() As String
            Get
                Return "DeduzirNfINSSAdicional_nfets"
            End Get
        End Property
        Public ReadOnly Property TipoINSSAdicional_nfets() As String
            Get
                Return "TipoINSSAdicional_nfets"
            End Get
        End Property
        Public ReadOnly Property ValINSSAdicional_nfets() As String
            Get
                Return "ValINSSAdicional_nfets"
            End Get
        End Property
        Public ReadOnly Property ValBaseCalculoINSSAdicional_nfets() As String
            Get
                Return "ValBaseCalculoINSSAdicional_nfets"
            End Get
        End Property
        ''' <summary>
        ''' There is one PossuiDiferencaXML column for each of six taxes, running from ISS to INSS.
        ''' </summary>
        Public ReadOnly Property ISSPossuiDiferencaXML_nfets() As String
            Get
                Return "ISSPossuiDiferencaXML_nfets"
            End Get
        End Property
        Public ReadOnly Property IRRFPossuiDiferencaXML_nfets() As String
            Get
                Return "IRRFPossuiDiferencaXML_nfets"
            End Get
        End Property
        Public ReadOnly Property PISPossuiDiferencaXML_nfets() As String
            Get
                Return "PISPossuiDiferencaXML_nfets"
            End Get
        End Property
        Public ReadOnly Property COFINSPossuiDiferencaXML_nfets() As String
            Get
                Return "COFINSPossuiDiferencaXML_nfets"
            End Get
        End Property
        Public ReadOnly Property CSLLPossuiDiferencaXML_nfets() As String
            Get
                Return "CSLLPossuiDiferencaXML_nfets"
            End Get
        End Property
        Public ReadOnly Property INSSPossuiDiferencaXML_nfets() As String
            Get
                Return "INSSPossuiDiferencaXML_nfets"
            End Get
        End Property
        ''' <summary>
        ''' From here on, the columns cover CBS and IBS. PorcCBS_nfets has a column name here but no
        ''' entry in the Parameters class.
        ''' </summary>
        Public ReadOnly Property PorcCBS_nfets() As String
            Get
                Return "PorcCBS_nfets"
            End Get
        End Property
        ''' <summary>
        ''' Apart from PorcCBS_nfets, every CBS and IBS name from here to the end equals a
        ''' Parameters entry with its @ removed. A rename on one side must be made on the other as
        ''' well.
        ''' </summary>
        Public ReadOnly Property PorcCBSEfetiva_nfets() As String
            Get
                Return "PorcCBSEfetiva_nfets"
            End Get
        End Property
        Public ReadOnly Property PorcIBSUF_nfets() As String
            Get
                Return "PorcIBSUF_nfets"
            End Get
        End Property
        Public ReadOnly Property PorcIBSUFEfetiva_nfets() As String
            Get
                Return "PorcIBSUFEfetiva_nfets"
            End Get
        End Property
        Public ReadOnly Property PorcIBSMunicipio_nfets() As String
            Get
                Return "PorcIBSMunicipio_nfets"
            End Get
        End Property
        Public ReadOnly Property PorcIBSMunicipioEfetiva_nfets() As String
            Get
                Return "PorcIBSMunicipioEfetiva_nfets"
            End Get
        End Property
        ''' <summary>
        ''' This one base value serves CBS and both IBS levels, the same as its parameter.
        ''' </summary>
        Public ReadOnly Property ValBaseCBSIBS_nfets() As String
            Get
                Return "ValBaseCBSIBS_nfets"
            End Get
        End Property
        Public ReadOnly Property ValCBS_nfets() As String
            Get
                Return "ValCBS_nfets"
            End Get
        End Property
        Public ReadOnly Property ValIBSUF_nfets() As String
            Get
                Return "ValIBSUF_nfets"
            End Get
        End Property
        Public ReadOnly Property ValIBSMunicipio_nfets() As String
            Get
                Return "ValIBSMunicipio_nfets"
            End Get
        End Property
        ''' <summary>
        ''' These counters use the same CBS, IBSUF and IBSMun suffixes as their Int parameters.
        ''' </summary>
        Public ReadOnly Property NumCimpCBS_nfets() As String
            Get
                Return "NumCimpCBS_nfets"
            End Get
        End Property
        Public ReadOnly Property NumCimpIBSUF_nfets() As String
            Get
                Return "NumCimpIBSUF_nfets"
            End Get
        End Property
        Public ReadOnly Property NumCimpIBSMun_nfets() As String
            Get
                Return "NumCimpIBSMun_nfets"
            End Get
        End Property
        ''' <summary>
        ''' Reduction percentages: one for CBS and one shared by both IBS levels.
        ''' </summary>
        Public ReadOnly Property PorcentReducaoCBS_nfets() As String
            Get
                Return "PorcentReducaoCBS_nfets"
            End Get
        End Property
        Public ReadOnly Property PorcentReducaoIBS_nfets() As String
            Get
                Return "PorcentReducaoIBS_nfets"
            End Get
        End Property
        ''' <summary>
        ''' The tax-code columns for CBS and IBS match the VarChar parameters, which take a length
        ''' of 10.
        ''' </summary>
        Public ReadOnly Property CodImpostoCBS_nfets() As String
            Get
                Return "CodImpostoCBS_nfets"
            End Get
        End Property
        Public ReadOnly Property CodImpostoIBSUF_nfets() As String
            Get
                Return "CodImpostoIBSUF_nfets"
            End Get
        End Property
        Public ReadOnly Property CodImpostoIBSMun_nfets() As String
            Get
                Return "CodImpostoIBSMun_nfets"
            End Get
        End Property
    End Class
End Class
