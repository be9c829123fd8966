' Declares an abstract partial entity deriving from SqlClientEntity that, in this part, only adds
' a private nested holder of UAUADODB.Field references, one for each column whose name ends in
' _nfts. Because the class is MustInherit, only a derived class can be instantiated, and because
' MyFields is Private, only code inside this class, across all its partial parts, can name the
' holder.
Partial Public MustInherit Class _NotaFiscalTotalServico
    Inherits Talledex.UAU.DAL.SqlClientEntity


    ''' <summary>
    ''' Every property is auto-implemented with no initializer, so each reference stays Nothing
    ''' until some code assigns it, and reading through an unassigned one raises a null reference
    ''' exception.
    ''' </summary>
    Private Class MyFields

        Public Property Empresa_nfts As UAUADODB.Field

        Public Property NumNf_nfts As UAUADODB.Field

        Public Property ValTotServ_nfts As UAUADODB.Field

        Public Property ISSNota_nfts As UAUADODB.Field

        ''' <summary>
        ''' From here the ISS, IRRF, PIS, COFINS, CSSL and INSS blocks each repeat the same six
        ''' members in one order: Porc base, Val base, Porc rate, Origem, Val and DeduzirNf.
        ''' ISSNota_nfts, just above, belongs to no block.
        ''' </summary>
        Public Property PorcBaseCalculoISS_nfts As UAUADODB.Field

        Public Property ValBaseCalculoISS_nfts As UAUADODB.Field

        Public Property PorcISS_nfts As UAUADODB.Field

        Public Property OrigemBaseCalcISS_nfts As UAUADODB.Field

        Public Property ValISS_nfts As UAUADODB.Field

        Public Property DeduzirNfISS_nfts As UAUADODB.Field

        ''' <summary>
        ''' The IRRF block follows the ISS layout exactly, and IRRF alone also gets
        ''' ValParcDeduzirIRRF_nfts further down.
        ''' </summary>
        Public Property PorcBaseCalculoIRRF_nfts As UAUADODB.Field

        Public Property ValBaseCalculoIRRF_nfts As UAUADODB.Field

        Public Property PorcIRRF_nfts As UAUADODB.Field

        Public Property OrigemBaseCalcIRRF_nfts As UAUADODB.Field

        Public Property ValIRRF_nfts As UAUADODB.Field

        Public Property DeduzirNfIRRF_nfts As UAUADODB.Field

        Public Property PorcBaseCalculoPIS_nfts As UAUADODB.Field

        Public Property ValBaseCalculoPIS_nfts As UAUADODB.Field

        Public Property PorcPIS_nfts As UAUADODB.Field

        Public Property OrigemBaseCalcPIS_nfts As UAUADODB.Field

        Public Property ValPIS_nfts As UAUADODB.Field

        Public Property DeduzirNfPIS_nfts As UAUADODB.Field

        Public Property PorcBaseCalculoCOFINS_nfts As UAUADODB.Field

        Public Property ValBaseCalculoCOFINS_nfts As UAUADODB.Field

        Public Property PorcCOFINS_nfts As UAUADODB.Field

        Public Property OrigemBaseCalcCOFINS_nfts As UAUADODB.Field

        Public Property ValCOFINS_nfts As UAUADODB.Field

        Public Property DeduzirNfCOFINS_nfts As UAUADODB.Field

        Public Property PorcBaseCalculoCSSL_nfts As UAUADODB.Field

        Public Property ValBaseCalculoCSSL_nfts As UAUADODB.Field

        Public Property PorcCSSL_nfts As UAUADODB.Field

        Public Property OrigemBaseCalcCSSL_nfts As UAUADODB.Field

        Public Property ValCSSL_nfts As UAUADODB.Field

        Public Property DeduzirNfCSSL_nfts As UAUADODB.Field

        Public Property PorcBaseCalculoINSS_nfts As UAUADODB.Field

        Public Property ValBaseCalculoINSS_nfts As UAUADODB.Field

        Public Property PorcINSS_nfts As UAUADODB.Field

        Public Property OrigemBaseCalcINSS_nfts As UAUADODB.Field

        Public Property ValINSS_nfts As UAUADODB.Field

        Public Property DeduzirNfINSS_nfts As UAUADODB.Field

        ''' <summary>
        ''' ValBenSociais_nfts, ValDesconto_nfts and IncideDescTotServ_nfts belong to none of the
        ''' six per-tax blocks.
        ''' </summary>
        Public Property ValBenSociais_nfts As UAUADODB.Field

        Public Property ValDesconto_nfts As UAUADODB.Field

        Public Property IncideDescTotServ_nfts As UAUADODB.Field

        ''' <summary>
        ''' One CodImposto member per tax, ordered IRRF, PIS, COFINS, CSSL, INSS, ISS, which differs
        ''' from the block order above where ISS comes first.
        ''' </summary>
        Public Property CodImpostoIRRF_nfts As UAUADODB.Field

        Public Property CodImpostoPIS_nfts As UAUADODB.Field

        Public Property CodImpostoCOFINS_nfts As UAUADODB.Field

        Public Property CodImpostoCSSL_nfts As UAUADODB.Field

        Public Property CodImpostoINSS_nfts As UAUADODB.Field

        Public Property CodImpostoISS_nfts As UAUADODB.Field

        Public Property ValParcDeduzirIRRF_nfts As UAUADODB.Field

        ''' <summary>
        ''' PIS and COFINS each carry a separate Debito base and value pair in addition to their
        ''' main block.
        ''' </summary>
        Public Property ValBasePisDebito_nfts As UAUADODB.Field

        Public Property ValPisDebito_nfts As UAUADODB.Field

        Public Property ValBaseCofinsDebito_nfts As UAUADODB.Field

        Public Property ValCofinsDebito_nfts As UAUADODB.Field

        ''' <summary>
        ''' ISS has a second rate and value pair marked Retido, besides PorcISS_nfts and
        ''' ValISS_nfts.
        ''' </summary>
        Public Property PorcISSRetido_nfts As UAUADODB.Field

        Public Property ValISSRetido_nfts As UAUADODB.Field

        ''' <summary>
        ''' The NumCimp members go back to the block order, with ISS first and INSS last.
        ''' </summary>
        Public Property NumCimpISS_nfts As UAUADODB.Field

        Public Property NumCimpIRRF_nfts As UAUADODB.Field

        Public Property NumCimpPIS_nfts As UAUADODB.Field

        Public Property NumCimpCOFINS_nfts As UAUADODB.Field

        Public Property NumCimpCSLL_nfts As UAUADODB.Field

        Public Property NumCimpINSS_nfts As UAUADODB.Field

        ''' <summary>
        ''' The CBS and IBS members have no Origem or DeduzirNf entries, each rate comes in a plain
        ''' and an Efetiva variant, IBS is split into UF and Municipio, and a single base member,
        ''' ValBaseCBSIBS_nfts, is declared for the three Val members after it.
        ''' </summary>
        Public Property PorcCBS_nfts As UAUADODB.Field

        Public Property PorcCBSEfetiva_nfts As UAUADODB.Field

        Public Property PorcIBSUF_nfts As UAUADODB.Field

        Public Property PorcIBSUFEfetiva_nfts As UAUADODB.Field

        Public Property PorcIBSMunicipio_nfts As UAUADODB.Field

        Public Property PorcIBSMunicipioEfetiva_nfts As UAUADODB.Field

        Public Property ValBaseCBSIBS_nfts As UAUADODB.Field

        Public Property ValCBS_nfts As UAUADODB.Field

        Public Property ValIBSUF_nfts As UAUADODB.Field

        Public Property ValIBSMunicipio_nfts As UAUADODB.Field

        ''' <summary>
        ''' The reduction percentages are per tax, one for CBS and one for IBS, with no separate UF
        ''' or Municipio entry.
        ''' </summary>
        Public Property PorcentReducaoCBS_nfts As UAUADODB.Field

        Public Property PorcentReducaoIBS_nfts As UAUADODB.Field

    End Class

End Class
