' Gives an aggregate clause, nested in a partial entity class derived from SqlClientEntity, one
' read-only AggregateParameter property for each name that ends in _nfets. Every getter fetches
' its parameter from the member of TearOff with the same name on first use and stores it in a
' private field. Data moves one way: from TearOff to the field, then to the caller. The properties
' share no state with each other, since each touches only its own field and one TearOff member. No
' call order is needed, and reading one property never changes another.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Imports UAUADODB.Home.initUAUADODB

Partial Public MustInherit Class _NotaFiscalEntTotalServico
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class AggregateClause

#Region "AggregateParameter TearOff's"
#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Every property in this region has the same shape. It reads its matching TearOff
        ''' member once, keeps it in a backing field whose name ends in _W, and returns that
        ''' same field on later reads. A new column needs the property, the field and the
        ''' TearOff member named alike. If a block is copied and only some of its names are
        ''' changed, it returns another column's parameter.
        ''' </summary>
        Public ReadOnly Property OrigemBaseCalcPIS_nfets() As AggregateParameter
            Get
                ' The test is on Nothing, not on a separate flag. If TearOff yields Nothing,
                ' the field stays empty and the next read calls TearOff again, so a missing
                ' value is never cached.
                If _OrigemBaseCalcPIS_nfets_W Is Nothing Then
                    ' After this assignment, TearOff is not consulted again by this property
                    ' for the life of this clause object. A later change in what TearOff would
                    ' return is not seen here.
                    _OrigemBaseCalcPIS_nfets_W = TearOff.OrigemBaseCalcPIS_nfets
                End If
                ' Second and later reads return the stored field without touching TearOff.
                Return _OrigemBaseCalcPIS_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' Each property fills only its own field. Reading them in any order, or reading only
        ''' some of them, leaves every other field empty until its own first read.
        ''' </summary>
        Public ReadOnly Property ValPIS_nfets() As AggregateParameter
            Get
                ' Is Nothing compiles only against a reference type, so AggregateParameter is a
                ' class and this field holds a reference to the object TearOff gave, not a copy of
                ' it.
                If _ValPIS_nfets_W Is Nothing Then
                    ' Nothing else in the getter depends on TearOff. To make this property read a
                    ' different TearOff member, change only this line.
                    _ValPIS_nfets_W = TearOff.ValPIS_nfets
                End If
                ' Every read after the first returns the same object. A setting changed on it
                ' through one read shows up through every later read of ValPIS_nfets on this
                ' clause.
                Return _ValPIS_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' DeduzirNfPIS_nfets completes the PIS set with OrigemBaseCalcPIS_nfets and ValPIS_nfets.
        ''' The COFINS, CSSL and INSS sets that follow use the same prefixes, and each of those sets
        ''' opens with a Porc property.
        ''' </summary>
        Public ReadOnly Property DeduzirNfPIS_nfets() As AggregateParameter
            Get
                ' The test and the assignment have no lock around them. Two threads reading this
                ' property at the same moment may each call TearOff, and the field keeps whichever
                ' assignment runs last.
                If _DeduzirNfPIS_nfets_W Is Nothing Then
                    _DeduzirNfPIS_nfets_W = TearOff.DeduzirNfPIS_nfets
                End If
                ' A Nothing in the field reaches the caller as it is, because the getter has no
                ' fallback parameter to return instead.
                Return _DeduzirNfPIS_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' PorcCOFINS_nfets opens the COFINS set. Its four properties differ from the PIS ones only
        ''' in the tax name, which must appear identically in the property, the _W field and the
        ''' TearOff member.
        ''' </summary>
        Public ReadOnly Property PorcCOFINS_nfets() As AggregateParameter
            Get
                If _PorcCOFINS_nfets_W Is Nothing Then
                    _PorcCOFINS_nfets_W = TearOff.PorcCOFINS_nfets
                End If
                Return _PorcCOFINS_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' No value is computed here. OrigemBaseCalcCOFINS_nfets returns whatever TearOff gives,
        ''' unchanged, so any rule about the base origin lives in that member and not in this
        ''' getter.
        ''' </summary>
        Public ReadOnly Property OrigemBaseCalcCOFINS_nfets() As AggregateParameter
            Get
                If _OrigemBaseCalcCOFINS_nfets_W Is Nothing Then
                    _OrigemBaseCalcCOFINS_nfets_W = TearOff.OrigemBaseCalcCOFINS_nfets
                End If
                Return _OrigemBaseCalcCOFINS_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' ValCOFINS_nfets has no setter, so callers can only read it and cannot replace the cached
        ''' parameter through this property.
        ''' </summary>
        Public ReadOnly Property ValCOFINS_nfets() As AggregateParameter
            Get
                If _ValCOFINS_nfets_W Is Nothing Then
                    _ValCOFINS_nfets_W = TearOff.ValCOFINS_nfets
                End If
                Return _ValCOFINS_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' Renaming DeduzirNfCOFINS_nfets means renaming the field and the TearOff member in step.
        ''' The field name is the property name with a leading underscore and a trailing _W.
        ''' </summary>
        Public ReadOnly Property DeduzirNfCOFINS_nfets() As AggregateParameter
            Get
                If _DeduzirNfCOFINS_nfets_W Is Nothing Then
                    _DeduzirNfCOFINS_nfets_W = TearOff.DeduzirNfCOFINS_nfets
                End If
                Return _DeduzirNfCOFINS_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' The CSSL set, and the CodImposto and base-calculation properties for it further down,
        ''' spell the tax CSSL. NumCimpCSLL_nfets and CSLLPossuiDiferencaXML_nfets spell it CSLL, so
        ''' a text search on one spelling misses the other.
        ''' </summary>
        Public ReadOnly Property PorcCSSL_nfets() As AggregateParameter
            Get
                If _PorcCSSL_nfets_W Is Nothing Then
                    _PorcCSSL_nfets_W = TearOff.PorcCSSL_nfets
                End If
                Return _PorcCSSL_nfets_W
            End Get
        End Property

        Public ReadOnly Property OrigemBaseCalcCSSL_nfets() As AggregateParameter
            Get
                If _OrigemBaseCalcCSSL_nfets_W Is Nothing Then
                    _OrigemBaseCalcCSSL_nfets_W = TearOff.OrigemBaseCalcCSSL_nfets
                End If
                Return _OrigemBaseCalcCSSL_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' ValCSSL_nfets, like the other Val properties, returns a parameter object, not an amount.
        ''' The getter never reads, checks or sums any value from it.
        ''' </summary>
        Public ReadOnly Property ValCSSL_nfets() As AggregateParameter
            Get
                If _ValCSSL_nfets_W Is Nothing Then
                    _ValCSSL_nfets_W = TearOff.ValCSSL_nfets
                End If
                Return _ValCSSL_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' Each getter has just two steps, so a read can fail only inside TearOff or its member.
        ''' There is no error handling here: an exception reaches the caller and the field stays as
        ''' it was, Nothing, for the next attempt.
        ''' </summary>
        Public ReadOnly Property DeduzirNfCSSL_nfets() As AggregateParameter
            Get
                If _DeduzirNfCSSL_nfets_W Is Nothing Then
                    _DeduzirNfCSSL_nfets_W = TearOff.DeduzirNfCSSL_nfets
                End If
                Return _DeduzirNfCSSL_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' PorcINSS_nfets starts the INSS set. A text search for INSS_nfets matches only this set,
        ''' because the INSSAdicional properties further down place Adicional before _nfets.
        ''' </summary>
        Public ReadOnly Property PorcINSS_nfets() As AggregateParameter
            Get
                If _PorcINSS_nfets_W Is Nothing Then
                    _PorcINSS_nfets_W = TearOff.PorcINSS_nfets
                End If
                Return _PorcINSS_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' OrigemBaseCalcINSS_nfets and OrigemBaseCalcINSSAdicional_nfets are related by name only.
        ''' Each getter reads its own TearOff member and stores into its own field.
        ''' </summary>
        Public ReadOnly Property OrigemBaseCalcINSS_nfets() As AggregateParameter
            Get
                If _OrigemBaseCalcINSS_nfets_W Is Nothing Then
                    _OrigemBaseCalcINSS_nfets_W = TearOff.OrigemBaseCalcINSS_nfets
                End If
                Return _OrigemBaseCalcINSS_nfets_W
            End Get
        End Property

        Public ReadOnly Property ValINSS_nfets() As AggregateParameter
            Get
                If _ValINSS_nfets_W Is Nothing Then
                    _ValINSS_nfets_W = TearOff.ValINSS_nfets
                End If
                Return _ValINSS_nfets_W
            End Get
        End Property

        Public ReadOnly Property DeduzirNfINSS_nfets() As AggregateParameter
            Get
                If _DeduzirNfINSS_nfets_W Is Nothing Then
                    _DeduzirNfINSS_nfets_W = TearOff.DeduzirNfINSS_nfets
                End If
                Return _DeduzirNfINSS_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' ValBenSociais_nfets stands alone, without the Porc, OrigemBaseCalc or DeduzirNf
        ''' companions the tax sets have, but it follows the same caching rule.
        ''' </summary>
        Public ReadOnly Property ValBenSociais_nfets() As AggregateParameter
            Get
                If _ValBenSociais_nfets_W Is Nothing Then
                    _ValBenSociais_nfets_W = TearOff.ValBenSociais_nfets
                End If
                Return _ValBenSociais_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' The CodImposto properties run through IRRF, PIS, COFINS, CSSL, INSS and ISS in that
        ''' order, then CBS, IBSUF and IBSMun much further down. Each is a separate cached
        ''' parameter.
        ''' </summary>
        Public ReadOnly Property CodImpostoIRRF_nfets() As AggregateParameter
            Get
                If _CodImpostoIRRF_nfets_W Is Nothing Then
                    _CodImpostoIRRF_nfets_W = TearOff.CodImpostoIRRF_nfets
                End If
                Return _CodImpostoIRRF_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' CodImpostoPIS_nfets and NumCimpPIS_nfets are distinct parameters with distinct fields,
        ''' and nothing in this clause relates one to the other.
        ''' </summary>
        Public ReadOnly Property CodImpostoPIS_nfets() As AggregateParameter
            Get
                If _CodImpostoPIS_nfets_W Is Nothing Then
                    _CodImpostoPIS_nfets_W = TearOff.CodImpostoPIS_nfets
                End If
                Return _CodImpostoPIS_nfets_W
            End Get
        End Property

        Public ReadOnly Property CodImpostoCOFINS_nfets() As AggregateParameter
            Get
                If _CodImpostoCOFINS_nfets_W Is Nothing Then
                    _CodImpostoCOFINS_nfets_W = TearOff.CodImpostoCOFINS_nfets
                End If
                Return _CodImpostoCOFINS_nfets_W
            End Get
        End Property

        Public ReadOnly Property CodImpostoCSSL_nfets() As AggregateParameter
            Get
                If _CodImpostoCSSL_nfets_W Is Nothing Then
                    _CodImpostoCSSL_nfets_W = TearOff.CodImpostoCSSL_nfets
                End If
                Return _CodImpostoCSSL_nfets_W
            End Get
        End Property

        Public ReadOnly Property CodImpostoINSS_nfets() As AggregateParameter
            Get
                If _CodImpostoINSS_nfets_W Is Nothing Then
                    _CodImpostoINSS_nfets_W = TearOff.CodImpostoINSS_nfets
                End If
                Return _CodImpostoINSS_nfets_W
            End Get
        End Property

        Public ReadOnly Property CodImpostoISS_nfets() As AggregateParameter
            Get
                If _CodImpostoISS_nfets_W Is Nothing Then
                    _CodImpostoISS_nfets_W = TearOff.CodImpostoISS_nfets
                End If
                Return _CodImpostoISS_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' The base-calculation properties come in Porc and Val pairs for ISS, IRRF, PIS, COFINS,
        ''' CSSL and INSS, and later for INSSAdicional. The two halves of a pair are not linked in
        ''' code, so no getter derives the value parameter from the percentage parameter.
        ''' </summary>
        Public ReadOnly Property PorcBaseCalculoISS_nfets() As AggregateParameter
            Get
                If _PorcBaseCalculoISS_nfets_W Is Nothing Then
                    _PorcBaseCalculoISS_nfets_W = TearOff.PorcBaseCalculoISS_nfets
                End If
                Return _PorcBaseCalculoISS_nfets_W
            End Get
        End Property

        Public ReadOnly Property ValBaseCalculoISS_nfets() As AggregateParameter
            Get
                If _ValBaseCalculoISS_nfets_W Is Nothing Then
                    _ValBaseCalculoISS_nfets_W = TearOff.ValBaseCalculoISS_nfets
                End If
                Return _ValBaseCalculoISS_nfets_W
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoIRRF_nfets() As AggregateParameter
            Get
                If _PorcBaseCalculoIRRF_nfets_W Is Nothing Then
                    _PorcBaseCalculoIRRF_nfets_W = TearOff.PorcBaseCalculoIRRF_nfets
                End If
                Return _PorcBaseCalculoIRRF_nfets_W
            End Get
        End Property

        Public ReadOnly Property ValBaseCalculoIRRF_nfets() As AggregateParameter
            Get
                If _ValBaseCalculoIRRF_nfets_W Is Nothing Then
                    _ValBaseCalculoIRRF_nfets_W = TearOff.ValBaseCalculoIRRF_nfets
                End If
                Return _ValBaseCalculoIRRF_nfets_W
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoPIS_nfets() As AggregateParameter
            Get
                If _PorcBaseCalculoPIS_nfets_W Is Nothing Then
                    _PorcBaseCalculoPIS_nfets_W = TearOff.PorcBaseCalculoPIS_nfets
                End If
                Return _PorcBaseCalculoPIS_nfets_W
            End Get
        End Property

        Public ReadOnly Property ValBaseCalculoPIS_nfets() As AggregateParameter
            Get
                If _ValBaseCalculoPIS_nfets_W Is Nothing Then
                    _ValBaseCalculoPIS_nfets_W = TearOff.ValBaseCalculoPIS_nfets
                End If
                Return _ValBaseCalculoPIS_nfets_W
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoCOFINS_nfets() As AggregateParameter
            Get
                If _PorcBaseCalculoCOFINS_nfets_W Is Nothing Then
                    _PorcBaseCalculoCOFINS_nfets_W = TearOff.PorcBaseCalculoCOFINS_nfets
                End If
                Return _PorcBaseCalculoCOFINS_nfets_W
            End Get
        End Property

        Public ReadOnly Property ValBaseCalculoCOFINS_nfets() As AggregateParameter
            Get
                If _ValBaseCalculoCOFINS_nfets_W Is Nothing Then
                    _ValBaseCalculoCOFINS_nfets_W = TearOff.ValBaseCalculoCOFINS_nfets
                End If
                Return _ValBaseCalculoCOFINS_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' PorcBaseCalculoCSSL_nfets keeps the CSSL spelling of its tax set, in the field and in
        ''' the TearOff member alike.
        ''' </summary>
        Public ReadOnly Property PorcBaseCalculoCSSL_nfets() As AggregateParameter
            Get
                If _PorcBaseCalculoCSSL_nfets_W Is Nothing Then
                    _PorcBaseCalculoCSSL_nfets_W = TearOff.PorcBaseCalculoCSSL_nfets
                End If
                Return _PorcBaseCalculoCSSL_nfets_W
            End Get
        End Property

        Public ReadOnly Property ValBaseCalculoCSSL_nfets() As AggregateParameter
            Get
                If _ValBaseCalculoCSSL_nfets_W Is Nothing Then
                    _ValBaseCalculoCSSL_nfets_W = TearOff.ValBaseCalculoCSSL_nfets
                End If
                Return _ValBaseCalculoCSSL_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' PorcBaseCalculoINSS_nfets has a counterpart, PorcBaseCalculoINSSAdicional_nfets. A
        ''' rename of the INSS one leaves the Adicional one alone, since the getters share no code.
        ''' </summary>
        Public ReadOnly Property PorcBaseCalculoINSS_nfets() As AggregateParameter
            Get
                If _PorcBaseCalculoINSS_nfets_W Is Nothing Then
                    _PorcBaseCalculoINSS_nfets_W = TearOff.PorcBaseCalculoINSS_nfets
                End If
                Return _PorcBaseCalculoINSS_nfets_W
            End Get
        End Property

        Public ReadOnly Property ValBaseCalculoINSS_nfets() As AggregateParameter
            Get
                If _ValBaseCalculoINSS_nfets_W Is Nothing Then
                    _ValBaseCalculoINSS_nfets_W = TearOff.ValBaseCalculoINSS_nfets
                End If
                Return _ValBaseCalculoINSS_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' ValParcDeduzirIRRF_nfets is the only property here whose name carries ParcDeduzir. It
        ''' caches like the rest and does no arithmetic.
        ''' </summary>
        Public ReadOnly Property ValParcDeduzirIRRF_nfets() As AggregateParameter
            Get
                If _ValParcDeduzirIRRF_nfets_W Is Nothing Then
                    _ValParcDeduzirIRRF_nfets_W = TearOff.ValParcDeduzirIRRF_nfets
                End If
                Return _ValParcDeduzirIRRF_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' Visual Basic names are not case sensitive, so ValBasePisCredito_nfets and a would-be
        ''' ValBasePISCredito_nfets are the same identifier. A new property spelled that way would
        ''' clash with this one rather than add a new name.
        ''' </summary>
        Public ReadOnly Property ValBasePisCredito_nfets() As AggregateParameter
            Get
                If _ValBasePisCredito_nfets_W Is Nothing Then
                    _ValBasePisCredito_nfets_W = TearOff.ValBasePisCredito_nfets
                End If
                Return _ValBasePisCredito_nfets_W
            End Get
        End Property

        Public ReadOnly Property ValPisCredito_nfets() As AggregateParameter
            Get
                If _ValPisCredito_nfets_W Is Nothing Then
                    _ValPisCredito_nfets_W = TearOff.ValPisCredito_nfets
                End If
                Return _ValPisCredito_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' The credit properties pair a base with an amount, first for PIS and then for COFINS,
        ''' written Pis and Cofins in mixed case. The field and the TearOff member use that same
        ''' casing.
        ''' </summary>
        Public ReadOnly Property ValBaseCofinsCredito_nfets() As AggregateParameter
            Get
                If _ValBaseCofinsCredito_nfets_W Is Nothing Then
                    _ValBaseCofinsCredito_nfets_W = TearOff.ValBaseCofinsCredito_nfets
                End If
                Return _ValBaseCofinsCredito_nfets_W
            End Get
        End Property

        Public ReadOnly Property ValCofinsCredito_nfets() As AggregateParameter
            Get
                If _ValCofinsCredito_nfets_W Is Nothing Then
                    _ValCofinsCredito_nfets_W = TearOff.ValCofinsCredito_nfets
                End If
                Return _ValCofinsCredito_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' The NumCimp properties list ISS, IRRF, PIS, COFINS, CSLL and INSS here, then CBS, IBSUF
        ''' and IBSMun later. They cover the same tax names as the CodImposto properties, apart from
        ''' the CSLL and CSSL spellings.
        ''' </summary>
        Public ReadOnly Property NumCimpISS_nfets() As AggregateParameter
            Get
                If _NumCimpISS_nfets_W Is Nothing Then
                    _NumCimpISS_nfets_W = TearOff.NumCimpISS_nfets
                End If
                Return _NumCimpISS_nfets_W
            End Get
        End Property

        Public ReadOnly Property NumCimpIRRF_nfets() As AggregateParameter
            Get
                If _NumCimpIRRF_nfets_W Is Nothing Then
                    _NumCimpIRRF_nfets_W = TearOff.NumCimpIRRF_nfets
                End If
                Return _NumCimpIRRF_nfets_W
            End Get
        End Property

        Public ReadOnly Property NumCimpPIS_nfets() As AggregateParameter
            Get
                If _NumCimpPIS_nfets_W Is Nothing Then
                    _NumCimpPIS_nfets_W = TearOff.NumCimpPIS_nfets
                End If
                Return _NumCimpPIS_nfets_W
            End Get
        End Property

        Public ReadOnly Property NumCimpCOFINS_nfets() As AggregateParameter
            Get
                If _NumCimpCOFINS_nfets_W Is Nothing Then
                    _NumCimpCOFINS_nfets_W = TearOff.NumCimpCOFINS_nfets
                End If
                Return _NumCimpCOFINS_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' NumCimpCSLL_nfets spells the tax CSLL in the property, the field and the TearOff member
        ''' alike, so all three must change together in any rename.
        ''' </summary>
        Public ReadOnly Property NumCimpCSLL_nfets() As AggregateParameter
            Get
                If _NumCimpCSLL_nfets_W Is Nothing Then
                    _NumCimpCSLL_nfets_W = TearOff.NumCimpCSLL_nfets
                End If
                Return _NumCimpCSLL_nfets_W
            End Get
        End Property

        Public ReadOnly Property NumCimpINSS_nfets() As AggregateParameter
            Get
                If _NumCimpINSS_nfets_W Is Nothing Then
                    _NumCimpINSS_nfets_W = TearOff.NumCimpINSS_nfets
                End If
                Return _NumCimpINSS_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' The INSSAdicional set repeats the INSS prefixes, including the base-calculation pair,
        ''' and adds TipoINSSAdicional_nfets. In every name of the set, Adicional sits directly
        ''' before _nfets.
        ''' </summary>
        Public ReadOnly Property OrigemBaseCalcINSSAdicional_nfets() As AggregateParameter
            Get
                If _OrigemBaseCalcINSSAdicional_nfets_W Is Nothing Then
                    _OrigemBaseCalcINSSAdicional_nfets_W = TearOff.OrigemBaseCalcINSSAdicional_nfets
                End If
                Return _OrigemBaseCalcINSSAdicional_nfets_W
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoINSSAdicional_nfets() As AggregateParameter
            Get
                If _PorcBaseCalculoINSSAdicional_nfets_W Is Nothing Then
                    _PorcBaseCalculoINSSAdicional_nfets_W = TearOff.PorcBaseCalculoINSSAdicional_nfets
                End If
                Return _PorcBaseCalculoINSSAdicional_nfets_W
            End Get
        End Property

        Public ReadOnly Property PorcINSSAdicional_nfets() As AggregateParameter
            Get
                If _PorcINSSAdicional_nfets_W Is Nothing Then
                    _PorcINSSAdicional_nfets_W = TearOff.PorcINSSAdicional_nfets
                End If
                Return _PorcINSSAdicional_nfets_W
            End Get
        End Property

        Public ReadOnly Property DeduzirNfINSSAdicional_nfets() As AggregateParameter
            Get
                If _DeduzirNfINSSAdicional_nfets_W Is Nothing Then
                    _DeduzirNfINSSAdicional_nfets_W = TearOff.DeduzirNfINSSAdicional_nfets
                End If
                Return _DeduzirNfINSSAdicional_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' TipoINSSAdicional_nfets is the only Tipo property. Like the others, it hands back the
        ''' parameter from TearOff without inspecting it.
        ''' </summary>
        Public ReadOnly Property TipoINSSAdicional_nfets() As AggregateParameter
            Get
                If _TipoINSSAdicional_nfets_W Is Nothing Then
                    _TipoINSSAdicional_nfets_W = TearOff.TipoINSSAdicional_nfets
                End If
                Return _TipoINSSAdicional_nfets_W
            End Get
        End Property

        Public ReadOnly Property ValINSSAdicional_nfets() As AggregateParameter
            Get
                If _ValINSSAdicional_nfets_W Is Nothing Then
                    _ValINSSAdicional_nfets_W = TearOff.ValINSSAdicional_nfets
                End If
                Return _ValINSSAdicional_nfets_W
            End Get
        End Property

        Public ReadOnly Property ValBaseCalculoINSSAdicional_nfets() As AggregateParameter
            Get
                If _ValBaseCalculoINSSAdicional_nfets_W Is Nothing Then
                    _ValBaseCalculoINSSAdicional_nfets_W = TearOff.ValBaseCalculoINSSAdicional_nfets
                End If
                Return _ValBaseCalculoINSSAdicional_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' The PossuiDiferencaXML properties put the tax name first, unlike every other property
        ''' here. They cover ISS, IRRF, PIS, COFINS, CSLL and INSS, with CSLL again spelled that
        ''' way.
        ''' </summary>
        Public ReadOnly Property ISSPossuiDiferencaXML_nfets() As AggregateParameter
            Get
                If _ISSPossuiDiferencaXML_nfets_W Is Nothing Then
                    _ISSPossuiDiferencaXML_nfets_W = TearOff.ISSPossuiDiferencaXML_nfets
                End If
                Return _ISSPossuiDiferencaXML_nfets_W
            End Get
        End Property

        Public ReadOnly Property IRRFPossuiDiferencaXML_nfets() As AggregateParameter
            Get
                If _IRRFPossuiDiferencaXML_nfets_W Is Nothing Then
                    _IRRFPossuiDiferencaXML_nfets_W = TearOff.IRRFPossuiDiferencaXML_nfets
                End If
                Return _IRRFPossuiDiferencaXML_nfets_W
            End Get
        End Property

        Public ReadOnly Property PISPossuiDiferencaXML_nfets() As AggregateParameter
            Get
                If _PISPossuiDiferencaXML_nfets_W Is Nothing Then
                    _PISPossuiDiferencaXML_nfets_W = TearOff.PISPossuiDiferencaXML_nfets
                End If
                Return _PISPossuiDiferencaXML_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' COFINSPossuiDiferencaXML_nfets keeps the tax-first order of its set, and its field
        ''' follows the same order as _COFINSPossuiDiferencaXML_nfets_W.
        ''' </summary>
        Public ReadOnly Property COFINSPossuiDiferencaXML_nfets() As AggregateParameter
            Get
                If _COFINSPossuiDiferencaXML_nfets_W Is Nothing Then
                    _COFINSPossuiDiferencaXML_nfets_W = TearOff.COFINSPossuiDiferencaXML_nfets
                End If
                Return _COFINSPossuiDiferencaXML_nfets_W
            End Get
        End Property

        Public ReadOnly Property CSLLPossuiDiferencaXML_nfets() As AggregateParameter
            Get
                If _CSLLPossuiDiferencaXML_nfets_W Is Nothing Then
                    _CSLLPossuiDiferencaXML_nfets_W = TearOff.CSLLPossuiDiferencaXML_nfets
                End If
                Return _CSLLPossuiDiferencaXML_nfets_W
            End Get
        End Property

        Public ReadOnly Property INSSPossuiDiferencaXML_nfets() As AggregateParameter
            Get
                If _INSSPossuiDiferencaXML_nfets_W Is Nothing Then
                    _INSSPossuiDiferencaXML_nfets_W = TearOff.INSSPossuiDiferencaXML_nfets
                End If
                Return _INSSPossuiDiferencaXML_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' Each CBS and IBS rate has a plain form and an Efetiva form: PorcCBS and PorcCBSEfetiva,
        ''' PorcIBSUF and PorcIBSUFEfetiva, PorcIBSMunicipio and PorcIBSMunicipioEfetiva. No getter
        ''' ties one form to the other.
        ''' </summary>
        Public ReadOnly Property PorcCBS_nfets() As AggregateParameter
            Get
                If _PorcCBS_nfets_W Is Nothing Then
                    _PorcCBS_nfets_W = TearOff.PorcCBS_nfets
                End If
                Return _PorcCBS_nfets_W
            End Get
        End Property

        Public ReadOnly Property PorcCBSEfetiva_nfets() As AggregateParameter
            Get
                If _PorcCBSEfetiva_nfets_W Is Nothing Then
                    _PorcCBSEfetiva_nfets_W = TearOff.PorcCBSEfetiva_nfets
                End If
                Return _PorcCBSEfetiva_nfets_W
            End Get
        End Property

        Public ReadOnly Property PorcIBSUF_nfets() As AggregateParameter
            Get
                If _PorcIBSUF_nfets_W Is Nothing Then
                    _PorcIBSUF_nfets_W = TearOff.PorcIBSUF_nfets
                End If
                Return _PorcIBSUF_nfets_W
            End Get
        End Property

        Public ReadOnly Property PorcIBSUFEfetiva_nfets() As AggregateParameter
            Get
                If _PorcIBSUFEfetiva_nfets_W Is Nothing Then
                    _PorcIBSUFEfetiva_nfets_W = TearOff.PorcIBSUFEfetiva_nfets
                End If
                Return _PorcIBSUFEfetiva_nfets_W
            End Get
        End Property

        Public ReadOnly Property PorcIBSMunicipio_nfets() As AggregateParameter
            Get
                If _PorcIBSMunicipio_nfets_W Is Nothing Then
                    _PorcIBSMunicipio_nfets_W = TearOff.PorcIBSMunicipio_nfets
                End If
                Return _PorcIBSMunicipio_nfets_W
            End Get
        End Property

        Public ReadOnly Property PorcIBSMunicipioEfetiva_nfets() As AggregateParameter
            Get
                If _PorcIBSMunicipioEfetiva_nfets_W Is Nothing Then
                    _PorcIBSMunicipioEfetiva_nfets_W = TearOff.PorcIBSMunicipioEfetiva_nfets
                End If
                Return _PorcIBSMunicipioEfetiva_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' ValBaseCBSIBS_nfets is a single property whose name joins CBS and IBS, while the amounts
        ''' that follow are split into ValCBS_nfets, ValIBSUF_nfets and ValIBSMunicipio_nfets.
        ''' </summary>
        Public ReadOnly Property ValBaseCBSIBS_nfets() As AggregateParameter
            Get
                If _ValBaseCBSIBS_nfets_W Is Nothing Then
                    _ValBaseCBSIBS_nfets_W = TearOff.ValBaseCBSIBS_nfets
                End If
                Return _ValBaseCBSIBS_nfets_W
            End Get
        End Property

        Public ReadOnly Property ValCBS_nfets() As AggregateParameter
            Get
                If _ValCBS_nfets_W Is Nothing Then
                    _ValCBS_nfets_W = TearOff.ValCBS_nfets
                End If
                Return _ValCBS_nfets_W
            End Get
        End Property

        Public ReadOnly Property ValIBSUF_nfets() As AggregateParameter
            Get
                If _ValIBSUF_nfets_W Is Nothing Then
                    _ValIBSUF_nfets_W = TearOff.ValIBSUF_nfets
                End If
                Return _ValIBSUF_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' ValIBSMunicipio_nfets uses the full Municipio spelling. It matches
        ''' PorcIBSMunicipio_nfets rather than the Mun form used by the code and number properties.
        ''' </summary>
        Public ReadOnly Property ValIBSMunicipio_nfets() As AggregateParameter
            Get
                If _ValIBSMunicipio_nfets_W Is Nothing Then
                    _ValIBSMunicipio_nfets_W = TearOff.ValIBSMunicipio_nfets
                End If
                Return _ValIBSMunicipio_nfets_W
            End Get
        End Property

        Public ReadOnly Property NumCimpCBS_nfets() As AggregateParameter
            Get
                If _NumCimpCBS_nfets_W Is Nothing Then
                    _NumCimpCBS_nfets_W = TearOff.NumCimpCBS_nfets
                End If
                Return _NumCimpCBS_nfets_W
            End Get
        End Property

        Public ReadOnly Property NumCimpIBSUF_nfets() As AggregateParameter
            Get
                If _NumCimpIBSUF_nfets_W Is Nothing Then
                    _NumCimpIBSUF_nfets_W = TearOff.NumCimpIBSUF_nfets
                End If
                Return _NumCimpIBSUF_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' NumCimpIBSMun_nfets and CodImpostoIBSMun_nfets shorten Municipio to Mun, while the Porc
        ''' and Val properties spell it out. The field and the TearOff member follow each property's
        ''' own spelling.
        ''' </summary>
        Public ReadOnly Property NumCimpIBSMun_nfets() As AggregateParameter
            Get
                If _NumCimpIBSMun_nfets_W Is Nothing Then
                    _NumCimpIBSMun_nfets_W = TearOff.NumCimpIBSMun_nfets
                End If
                Return _NumCimpIBSMun_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' PorcentReducao is spelled out here, not shortened to Porc. It exists for CBS and for IBS
        ''' as a whole, with no UF or Municipio split.
        ''' </summary>
        Public ReadOnly Property PorcentReducaoCBS_nfets() As AggregateParameter
            Get
                If _PorcentReducaoCBS_nfets_W Is Nothing Then
                    _PorcentReducaoCBS_nfets_W = TearOff.PorcentReducaoCBS_nfets
                End If
                Return _PorcentReducaoCBS_nfets_W
            End Get
        End Property

        Public ReadOnly Property PorcentReducaoIBS_nfets() As AggregateParameter
            Get
                If _PorcentReducaoIBS_nfets_W Is Nothing Then
                    _PorcentReducaoIBS_nfets_W = TearOff.PorcentReducaoIBS_nfets
                End If
                Return _PorcentReducaoIBS_nfets_W
            End Get
        End Property

        Public ReadOnly Property CodImpostoCBS_nfets() As AggregateParameter
            Get
                If _CodImpostoCBS_nfets_W Is Nothing Then
                    _CodImpostoCBS_nfets_W = TearOff.CodImpostoCBS_nfets
                End If
                Return _CodImpostoCBS_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' CodImpostoIBSUF_nfets keeps UF in capitals directly after IBS, as do PorcIBSUF_nfets,
        ''' ValIBSUF_nfets and NumCimpIBSUF_nfets.
        ''' </summary>
        Public ReadOnly Property CodImpostoIBSUF_nfets() As AggregateParameter
            Get
                If _CodImpostoIBSUF_nfets_W Is Nothing Then
                    _CodImpostoIBSUF_nfets_W = TearOff.CodImpostoIBSUF_nfets
                End If
                Return _CodImpostoIBSUF_nfets_W
            End Get
        End Property

        ''' <summary>
        ''' CodImpostoIBSMun_nfets is the last property of the clause. A property for a new name
        ''' belongs inside AggregateClause, before the #End Region lines below, where TearOff is
        ''' reached the same way as in every getter above.
        ''' </summary>
        Public ReadOnly Property CodImpostoIBSMun_nfets() As AggregateParameter
            Get
                If _CodImpostoIBSMun_nfets_W Is Nothing Then
                    _CodImpostoIBSMun_nfets_W = TearOff.CodImpostoIBSMun_nfets
                End If
                Return _CodImpostoIBSMun_nfets_W
            End Get
        End Property
#End Region

#End Region

    End Class

#End Region

End Class
