' Supplies the column names of one database table as strings, so callers can address columns by
' name instead of repeating literals. Two parallel sources exist: read-only instance properties on
' the nested NotaFiscalTotalServicoColumnNames class, and Const fields on the nested ColumnNames
' class under a region marked DEPRECADO. Each property and each constant returns text identical to
' its own member name, and every name ends in the _nfts suffix. Nothing here holds state or needs
' a call order, because every value is a fixed literal. Option Strict Off on this line permits
' implicit narrowing conversions and late binding in this file.
Option Strict Off
Imports System

Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions

Partial Public MustInherit Class _NotaFiscalTotalServico
    Inherits SqlClientEntity

#Region "Column Names Class"
    Partial Public Class NotaFiscalTotalServicoColumnNames

        ''' <summary>
        ''' These properties are instance members, not Shared, so a caller needs an instance of the
        ''' nested class to read them. Each getter returns the same literal on every call, and that
        ''' literal equals the property name; for example, ValBaseCalculoPIS_nfts yields
        ''' "ValBaseCalculoPIS_nfts".
        ''' </summary>
        Public ReadOnly Property ValBaseCalculoPIS_nfts() As String
            Get
                ' The property name and the returned literal can be changed independently, and the
                ' literal is the text a caller receives. Any code that builds SQL or indexes a row
                ' with it depends on it matching the column spelling verbatim.
                Return "ValBaseCalculoPIS_nfts"
            End Get
        End Property

        Public ReadOnly Property PorcPIS_nfts() As String
            Get
                Return "PorcPIS_nfts"
            End Get
        End Property

        Public ReadOnly Property OrigemBaseCalcPIS_nfts() As String
            Get
                Return "OrigemBaseCalcPIS_nfts"
            End Get
        End Property

        Public ReadOnly Property ValPIS_nfts() As String
            Get
                Return "ValPIS_nfts"
            End Get
        End Property

        Public ReadOnly Property DeduzirNfPIS_nfts() As String
            Get
                Return "DeduzirNfPIS_nfts"
            End Get
        End Property

        ''' <summary>
        ''' From here the COFINS, CSSL and INSS groups each list six names in the same order:
        ''' PorcBaseCalculo, ValBaseCalculo, Porc, OrigemBaseCalc, Val and DeduzirNf, then the tax
        ''' name and _nfts. Keeping that order when a tax is added makes a skipped or misspelled
        ''' entry easy to spot.
        ''' </summary>
        Public ReadOnly Property PorcBaseCalculoCOFINS_nfts() As String
            Get
                Return "PorcBaseCalculoCOFINS_nfts"
            End Get
        End Property

        Public ReadOnly Property ValBaseCalculoCOFINS_nfts() As String
            Get
                Return "ValBaseCalculoCOFINS_nfts"
            End Get
        End Property

        Public ReadOnly Property PorcCOFINS_nfts() As String
            Get
                Return "PorcCOFINS_nfts"
            End Get
        End Property

        Public ReadOnly Property OrigemBaseCalcCOFINS_nfts() As String
            Get
                Return "OrigemBaseCalcCOFINS_nfts"
            End Get
        End Property

        Public ReadOnly Property ValCOFINS_nfts() As String
            Get
                Return "ValCOFINS_nfts"
            End Get
        End Property

        Public ReadOnly Property DeduzirNfCOFINS_nfts() As String
            Get
                Return "DeduzirNfCOFINS_nfts"
            End Get
        End Property

        ''' <summary>
        ''' The CSSL spelling is part of the column text and stays as written here. The NumCimp
        ''' family further down writes CSLL instead, and each literal must match its own column
        ''' exactly.
        ''' </summary>
        Public ReadOnly Property PorcBaseCalculoCSSL_nfts() As String
            Get
                Return "PorcBaseCalculoCSSL_nfts"
            End Get
        End Property

        Public ReadOnly Property ValBaseCalculoCSSL_nfts() As String
            Get
                Return "ValBaseCalculoCSSL_nfts"
            End Get
        End Property

        Public ReadOnly Property PorcCSSL_nfts() As String
            Get
                Return "PorcCSSL_nfts"
            End Get
        End Property

        Public ReadOnly Property OrigemBaseCalcCSSL_nfts() As String
            Get
                Return "OrigemBaseCalcCSSL_nfts"
            End Get
        End Property

        Public ReadOnly Property ValCSSL_nfts() As String
            Get
                Return "ValCSSL_nfts"
            End Get
        End Property

        Public ReadOnly Property DeduzirNfCSSL_nfts() As String
            Get
                Return "DeduzirNfCSSL_nfts"
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoINSS_nfts() As String
            Get
                Return "PorcBaseCalculoINSS_nfts"
            End Get
        End Property

        Public ReadOnly Property ValBaseCalculoINSS_nfts() As String
            Get
                Return "ValBaseCalculoINSS_nfts"
            End Get
        End Property

        Public ReadOnly Property PorcINSS_nfts() As String
            Get
                Return "PorcINSS_nfts"
            End Get
        End Property

        Public ReadOnly Property OrigemBaseCalcINSS_nfts() As String
            Get
                Return "OrigemBaseCalcINSS_nfts"
            End Get
        End Property

        Public ReadOnly Property ValINSS_nfts() As String
            Get
                Return "ValINSS_nfts"
            End Get
        End Property

        Public ReadOnly Property DeduzirNfINSS_nfts() As String
            Get
                Return "DeduzirNfINSS_nfts"
            End Get
        End Property

        ''' <summary>
        ''' These three names sit outside the per-tax grouping. Each one maps to a single column
        ''' rather than to a set of base, rate and value columns.
        ''' </summary>
        Public ReadOnly Property ValBenSociais_nfts() As String
            Get
                Return "ValBenSociais_nfts"
            End Get
        End Property

        Public ReadOnly Property ValDesconto_nfts() As String
            Get
                Return "ValDesconto_nfts"
            End Get
        End Property

        Public ReadOnly Property IncideDescTotServ_nfts() As String
            Get
                Return "IncideDescTotServ_nfts"
            End Get
        End Property

        ''' <summary>
        ''' The CodImposto names cover six taxes, with one column each: IRRF, PIS, COFINS, CSSL,
        ''' INSS and ISS.
        ''' </summary>
        Public ReadOnly Property CodImpostoIRRF_nfts() As String
            Get
                Return "CodImpostoIRRF_nfts"
            End Get
        End Property

        Public ReadOnly Property CodImpostoPIS_nfts() As String
            Get
                Return "CodImpostoPIS_nfts"
            End Get
        End Property

        Public ReadOnly Property CodImpostoCOFINS_nfts() As String
            Get
                Return "CodImpostoCOFINS_nfts"
            End Get
        End Property

        Public ReadOnly Property CodImpostoCSSL_nfts() As String
            Get
                Return "CodImpostoCSSL_nfts"
            End Get
        End Property

        Public ReadOnly Property CodImpostoINSS_nfts() As String
            Get
                Return "CodImpostoINSS_nfts"
            End Get
        End Property

        Public ReadOnly Property CodImpostoISS_nfts() As String
            Get
                Return "CodImpostoISS_nfts"
            End Get
        End Property

        Public ReadOnly Property ValParcDeduzirIRRF_nfts() As String
            Get
                Return "ValParcDeduzirIRRF_nfts"
            End Get
        End Property

        ''' <summary>
        ''' Debit columns exist only for PIS and COFINS. Each comes as a pair, listed base first and
        ''' value second.
        ''' </summary>
        Public ReadOnly Property ValBasePisDebito_nfts() As String
            Get
                Return "ValBasePisDebito_nfts"
            End Get
        End Property

        Public ReadOnly Property ValPisDebito_nfts() As String
            Get
                Return "ValPisDebito_nfts"
            End Get
        End Property

        Public ReadOnly Property ValBaseCofinsDebito_nfts() As String
            Get
                Return "ValBaseCofinsDebito_nfts"
            End Get
        End Property

        Public ReadOnly Property ValCofinsDebito_nfts() As String
            Get
                Return "ValCofinsDebito_nfts"
            End Get
        End Property

        Public ReadOnly Property PorcISSRetido_nfts() As String
            Get
                Return "PorcISSRetido_nfts"
            End Get
        End Property

        Public ReadOnly Property ValISSRetido_nfts() As String
            Get
                Return "ValISSRetido_nfts"
            End Get
        End Property

        ''' <summary>
        ''' The NumCimp names again cover six taxes, one column each, but spell CSLL rather than
        ''' CSSL. Code that builds a name by joining a prefix to a tax code therefore cannot reuse
        ''' one spelling for both the CodImposto and NumCimp families.
        ''' </summary>
        Public ReadOnly Property NumCimpISS_nfts() As String
            Get
                Return "NumCimpISS_nfts"
            End Get
        End Property

        Public ReadOnly Property NumCimpIRRF_nfts() As String
            Get
                Return "NumCimpIRRF_nfts"
            End Get
        End Property

        Public ReadOnly Property NumCimpPIS_nfts() As String
            Get
                Return "NumCimpPIS_nfts"
            End Get
        End Property

        Public ReadOnly Property NumCimpCOFINS_nfts() As String
            Get
                Return "NumCimpCOFINS_nfts"
            End Get
        End Property

        Public ReadOnly Property NumCimpCSLL_nfts() As String
            Get
                Return "NumCimpCSLL_nfts"
            End Get
        End Property

        Public ReadOnly Property NumCimpINSS_nfts() As String
            Get
                Return "NumCimpINSS_nfts"
            End Get
        End Property

        ''' <summary>
        ''' From here the rates come in pairs of nominal and effective: PorcCBS with PorcCBSEfetiva,
        ''' PorcIBSUF with PorcIBSUFEfetiva, and PorcIBSMunicipio with PorcIBSMunicipioEfetiva.
        ''' </summary>
        Public ReadOnly Property PorcCBS_nfts() As String
            Get
                Return "PorcCBS_nfts"
            End Get
        End Property

        Public ReadOnly Property PorcCBSEfetiva_nfts() As String
            Get
                Return "PorcCBSEfetiva_nfts"
            End Get
        End Property

        Public ReadOnly Property PorcIBSUF_nfts() As String
            Get
                Return "PorcIBSUF_nfts"
            End Get
        End Property

        Public ReadOnly Property PorcIBSUFEfetiva_nfts() As String
            Get
                Return "PorcIBSUFEfetiva_nfts"
            End Get
        End Property

        Public ReadOnly Property PorcIBSMunicipio_nfts() As String
            Get
                Return "PorcIBSMunicipio_nfts"
            End Get
        End Property

        Public ReadOnly Property PorcIBSMunicipioEfetiva_nfts() As String
            Get
                Return "PorcIBSMunicipioEfetiva_nfts"
            End Get
        End Property

        ''' <summary>
        ''' A single shared base name, ValBaseCBSIBS_nfts, is followed by three separate value
        ''' names, one each for CBS, IBSUF and IBSMunicipio.
        ''' </summary>
        Public ReadOnly Property ValBaseCBSIBS_nfts() As String
            Get
                Return "ValBaseCBSIBS_nfts"
            End Get
        End Property

        Public ReadOnly Property ValCBS_nfts() As String
            Get
                Return "ValCBS_nfts"
            End Get
        End Property

        Public ReadOnly Property ValIBSUF_nfts() As String
            Get
                Return "ValIBSUF_nfts"
            End Get
        End Property

        Public ReadOnly Property ValIBSMunicipio_nfts() As String
            Get
                Return "ValIBSMunicipio_nfts"
            End Get
        End Property

        ''' <summary>
        ''' Reduction percentages appear once for CBS and once for IBS. They are not split into UF
        ''' and Municipio the way the rates above are.
        ''' </summary>
        Public ReadOnly Property PorcentReducaoCBS_nfts() As String
            Get
                Return "PorcentReducaoCBS_nfts"
            End Get
        End Property

        Public ReadOnly Property PorcentReducaoIBS_nfts() As String
            Get
                ' Neither list in this file is derived from the other. A column added to the table
                ' therefore needs a property here, plus a matching Const in ColumnNames for
                ' callers that still use the constants.
                Return "PorcentReducaoIBS_nfts"
            End Get
        End Property

    End Class


#End Region

#Region "Classes para compatibilidade - DEPRECADO"
    ''' <summary>
    ''' ComVisible(False) keeps this class out of COM type libraries and away from COM clients, even
    ''' when the assembly is exposed to COM. .NET callers still see it as an ordinary public nested
    ''' class.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' These are Const fields, so the compiler copies each value into every assembly that reads
        ''' it. A changed literal has no effect on already-compiled callers until they are rebuilt,
        ''' unlike the properties above, which are evaluated at run time.
        ''' </summary>
        Public Const Empresa_nfts As String = "Empresa_nfts"
        ''' <summary>
        ''' Because these are constants, they can appear where the language requires a compile-time
        ''' value, such as a Select Case label or an attribute argument. The instance properties
        ''' cannot be used there.
        ''' </summary>
        Public Const NumNf_nfts As String = "NumNf_nfts"
        Public Const ValTotServ_nfts As String = "ValTotServ_nfts"
        Public Const ISSNota_nfts As String = "ISSNota_nfts"
        ''' <summary>
        ''' The ISS group follows the same six-name pattern as every other tax: PorcBaseCalculo,
        ''' ValBaseCalculo, Porc, OrigemBaseCalc, Val, DeduzirNf.
        ''' </summary>
        Public Const PorcBaseCalculoISS_nfts As String = "PorcBaseCalculoISS_nfts"
        Public Const ValBaseCalculoISS_nfts As String = "ValBaseCalculoISS_nfts"
        Public Const PorcISS_nfts As String = "PorcISS_nfts"
        Public Const OrigemBaseCalcISS_nfts As String = "OrigemBaseCalcISS_nfts"
        Public Const ValISS_nfts As String = "ValISS_nfts"
        Public Const DeduzirNfISS_nfts As String = "DeduzirNfISS_nfts"
        ''' <summary>
        ''' The IRRF group repeats that six-name order, so a caller iterating tax prefixes can
        ''' expect the same suffix set for each one.
        ''' </summary>
        Public Const PorcBaseCalculoIRRF_nfts As String = "PorcBaseCalculoIRRF_nfts"
        Public Const ValBaseCalculoIRRF_nfts As String = "ValBaseCalculoIRRF_nfts"
        Public Const PorcIRRF_nfts As String = "PorcIRRF_nfts"
        Public Const OrigemBaseCalcIRRF_nfts As String = "OrigemBaseCalcIRRF_nfts"
        Public Const ValIRRF_nfts As String = "ValIRRF_nfts"
        Public Const DeduzirNfIRRF_nfts As String = "DeduzirNfIRRF_nfts"
        Public Const PorcBaseCalculoPIS_nfts As String = "PorcBaseCalculoPIS_nfts"
        ''' <summary>
        ''' From here each constant carries the same literal as the property of the same name, so
        ''' both forms yield identical text. For example, ColumnNames.ValPIS_nfts and the
        ''' ValPIS_nfts property both give "ValPIS_nfts".
        ''' </summary>
        Public Const ValBaseCalculoPIS_nfts As String = "ValBaseCalculoPIS_nfts"
        Public Const PorcPIS_nfts As String = "PorcPIS_nfts"
        Public Const OrigemBaseCalcPIS_nfts As String = "OrigemBaseCalcPIS_nfts"
        Public Const ValPIS_nfts As String = "ValPIS_nfts"
        Public Const DeduzirNfPIS_nfts As String = "DeduzirNfPIS_nfts"
        Public Const PorcBaseCalculoCOFINS_nfts As String = "PorcBaseCalculoCOFINS_nfts"
        Public Const ValBaseCalculoCOFINS_nfts As String = "ValBaseCalculoCOFINS_nfts"
        Public Const PorcCOFINS_nfts As String = "PorcCOFINS_nfts"
        Public Const OrigemBaseCalcCOFINS_nfts As String = "OrigemBaseCalcCOFINS_nfts"
        Public Const ValCOFINS_nfts As String = "ValCOFINS_nfts"
        Public Const DeduzirNfCOFINS_nfts As String = "DeduzirNfCOFINS_nfts"
        ''' <summary>
        ''' The CSSL spelling matches the property class letter for letter. Changing it in only one
        ''' place would make the two sources disagree about the column name.
        ''' </summary>
        Public Const PorcBaseCalculoCSSL_nfts As String = "PorcBaseCalculoCSSL_nfts"
        Public Const ValBaseCalculoCSSL_nfts As String = "ValBaseCalculoCSSL_nfts"
        Public Const PorcCSSL_nfts As String = "PorcCSSL_nfts"
        Public Const OrigemBaseCalcCSSL_nfts As String = "OrigemBaseCalcCSSL_nfts"
        Public Const ValCSSL_nfts As String = "ValCSSL_nfts"
        Public Const DeduzirNfCSSL_nfts As String = "DeduzirNfCSSL_nfts"
        Public Const PorcBaseCalculoINSS_nfts As String = "PorcBaseCalculoINSS_nfts"
        Public Const ValBaseCalculoINSS_nfts As String = "ValBaseCalculoINSS_nfts"
        Public Const PorcINSS_nfts As String = "PorcINSS_nfts"
        Public Const OrigemBaseCalcINSS_nfts As String = "OrigemBaseCalcINSS_nfts"
        Public Const ValINSS_nfts As String = "ValINSS_nfts"
        Public Const DeduzirNfINSS_nfts As String = "DeduzirNfINSS_nfts"
        Public Const ValBenSociais_nfts As String = "ValBenSociais_nfts"
        Public Const ValDesconto_nfts As String = "ValDesconto_nfts"
        Public Const IncideDescTotServ_nfts As String = "IncideDescTotServ_nfts"
        ''' <summary>
        ''' As in the property class, the CodImposto constants list one column per tax in the order
        ''' IRRF, PIS, COFINS, CSSL, INSS, ISS.
        ''' </summary>
        Public Const CodImpostoIRRF_nfts As String = "CodImpostoIRRF_nfts"
        Public Const CodImpostoPIS_nfts As String = "CodImpostoPIS_nfts"
        Public Const CodImpostoCOFINS_nfts As String = "CodImpostoCOFINS_nfts"
        Public Const CodImpostoCSSL_nfts As String = "CodImpostoCSSL_nfts"
        Public Const CodImpostoINSS_nfts As String = "CodImpostoINSS_nfts"
        Public Const CodImpostoISS_nfts As String = "CodImpostoISS_nfts"
        Public Const ValParcDeduzirIRRF_nfts As String = "ValParcDeduzirIRRF_nfts"
        Public Const ValBasePisDebito_nfts As String = "ValBasePisDebito_nfts"
        Public Const ValPisDebito_nfts As String = "ValPisDebito_nfts"
        Public Const ValBaseCofinsDebito_nfts As String = "ValBaseCofinsDebito_nfts"
        Public Const ValCofinsDebito_nfts As String = "ValCofinsDebito_nfts"
        Public Const PorcISSRetido_nfts As String = "PorcISSRetido_nfts"
        Public Const ValISSRetido_nfts As String = "ValISSRetido_nfts"
        ''' <summary>
        ''' The NumCimp constants keep the CSLL spelling, as the properties do, so the two lists
        ''' stay interchangeable for these six columns too.
        ''' </summary>
        Public Const NumCimpISS_nfts As String = "NumCimpISS_nfts"
        Public Const NumCimpIRRF_nfts As String = "NumCimpIRRF_nfts"
        Public Const NumCimpPIS_nfts As String = "NumCimpPIS_nfts"
        Public Const NumCimpCOFINS_nfts As String = "NumCimpCOFINS_nfts"
        Public Const NumCimpCSLL_nfts As String = "NumCimpCSLL_nfts"
        Public Const NumCimpINSS_nfts As String = "NumCimpINSS_nfts"
        ''' <summary>
        ''' The CBS and IBS constants mirror the property class in order and text. That includes the
        ''' nominal and effective rate pairs, the shared base, the three values and the two
        ''' reduction percentages.
        ''' </summary>
        Public Const PorcCBS_nfts As String = "PorcCBS_nfts"
        Public Const PorcCBSEfetiva_nfts As String = "PorcCBSEfetiva_nfts"
        Public Const PorcIBSUF_nfts As String = "PorcIBSUF_nfts"
        Public Const PorcIBSUFEfetiva_nfts As String = "PorcIBSUFEfetiva_nfts"
        Public Const PorcIBSMunicipio_nfts As String = "PorcIBSMunicipio_nfts"
        Public Const PorcIBSMunicipioEfetiva_nfts As String = "PorcIBSMunicipioEfetiva_nfts"
        Public Const ValBaseCBSIBS_nfts As String = "ValBaseCBSIBS_nfts"
        Public Const ValCBS_nfts As String = "ValCBS_nfts"
        Public Const ValIBSUF_nfts As String = "ValIBSUF_nfts"
        Public Const ValIBSMunicipio_nfts As String = "ValIBSMunicipio_nfts"
        Public Const PorcentReducaoCBS_nfts As String = "PorcentReducaoCBS_nfts"
        ''' <summary>
        ''' No Obsolete attribute is applied, so using any of these constants compiles without a
        ''' warning. Only the region label marks this class as kept for compatibility.
        ''' </summary>
        Public Const PorcentReducaoIBS_nfts As String = "PorcentReducaoIBS_nfts"

    End Class
#End Region

End Class
