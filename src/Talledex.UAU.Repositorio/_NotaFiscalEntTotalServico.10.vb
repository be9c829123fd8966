' Keeps one UAUADODB.Field reference per column of a service-invoice totals record, inside the
' private nested MyFields class. Only the enclosing MustInherit class _NotaFiscalEntTotalServico
' and its other partial parts can reach MyFields. Each public property of MyFields passes straight
' through: the getter returns the stored field object and the setter overwrites it, with no
' conversion, validation or change tracking. Every backing field starts as Nothing, so code must
' assign a Field through a property before reading it back, and each later assignment simply
' replaces the earlier one. The class derives from SqlClientEntity and, being MustInherit, is used
' only through a subclass.
Partial Public MustInherit Class _NotaFiscalEntTotalServico
    Inherits Talledex.UAU.DAL.SqlClientEntity


#Region "Campos da tabela NFE com seus respectivos tamanhos"
    Partial Private Class MyFields

        ''' <summary>
        ''' Backing storage for Empresa_nfets. It stays Nothing until the property setter runs, so a
        ''' read before any assignment returns Nothing rather than some empty field object.
        ''' </summary>
        Private _Empresa_nfets As UAUADODB.Field

        ''' <summary>
        ''' The getter and setter touch only the backing field. Two reads with no assignment in
        ''' between yield the same object, and assigning Nothing is accepted and clears the stored
        ''' reference.
        ''' </summary>
        Public Property Empresa_nfets() As UAUADODB.Field
            Get
                Return Me._Empresa_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' Assignment replaces the stored reference outright. Nothing here keeps or
                ' compares the previous Field.
                Me._Empresa_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Backing storage for NumNfe_nfets, defaulting to Nothing like every other field in
        ''' MyFields.
        ''' </summary>
        Private _NumNfe_nfets As UAUADODB.Field

        ''' <summary>
        ''' No member here ties this property to Empresa_nfets. Each is assigned and read on its
        ''' own, so filling one never fills the other.
        ''' </summary>
        Public Property NumNfe_nfets() As UAUADODB.Field
            Get
                Return Me._NumNfe_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumNfe_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Backing storage for ISSNota_nfets. It sits before the ISS group that starts at
        ''' PorcISS_nfets, and nothing here relates it to any field of that group.
        ''' </summary>
        Private _ISSNota_nfets As UAUADODB.Field

        Public Property ISSNota_nfets() As UAUADODB.Field
            Get
                Return Me._ISSNota_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ISSNota_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' PorcISS_nfets opens the ISS group of Porc, OrigemBaseCalc, Val and DeduzirNf fields. The
        ''' same four-name pattern recurs further down for IRRF, PIS, COFINS, CSSL and INSS.
        ''' </summary>
        Private _PorcISS_nfets As UAUADODB.Field

        ''' <summary>
        ''' Like every property in MyFields, this stores whatever it is given, Nothing included. No
        ''' member here keeps it consistent with ValISS_nfets or the other ISS fields.
        ''' </summary>
        Public Property PorcISS_nfets() As UAUADODB.Field
            Get
                Return Me._PorcISS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcISS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' ValTotServ_nfets is declared between PorcISS_nfets and OrigemBaseCalcISS_nfets but
        ''' belongs to none of the per-tax groups. Declaration order has no effect on how any
        ''' property behaves.
        ''' </summary>
        Private _ValTotServ_nfets As UAUADODB.Field

        Public Property ValTotServ_nfets() As UAUADODB.Field
            Get
                Return Me._ValTotServ_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValTotServ_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns this field unchanged, as with every other OrigemBaseCalc field.
        ''' Interpreting its content is left entirely to the code that reads the Field.
        ''' </summary>
        Private _OrigemBaseCalcISS_nfets As UAUADODB.Field
        Public Property OrigemBaseCalcISS_nfets() As UAUADODB.Field
            Get
                Return Me._OrigemBaseCalcISS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._OrigemBaseCalcISS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Reading ValISS_nfets never recomputes anything from PorcISS_nfets or any base field. It
        ''' returns only the Field last assigned.
        ''' </summary>
        Private _ValISS_nfets As UAUADODB.Field

        Public Property ValISS_nfets() As UAUADODB.Field
            Get
                Return Me._ValISS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValISS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' DeduzirNfISS_nfets closes the ISS group. As with every DeduzirNf field here, no code in
        ''' MyFields reads it to alter another field.
        ''' </summary>
        Private _DeduzirNfISS_nfets As UAUADODB.Field

        Public Property DeduzirNfISS_nfets() As UAUADODB.Field
            Get
                Return Me._DeduzirNfISS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DeduzirNfISS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Start of the IRRF group. It repeats the Porc, OrigemBaseCalc, Val and DeduzirNf order,
        ''' with no extra field placed in between as ValTotServ_nfets is in the ISS group.
        ''' </summary>
        Private _PorcIRRF_nfets As UAUADODB.Field

        Public Property PorcIRRF_nfets() As UAUADODB.Field
            Get
                Return Me._PorcIRRF_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcIRRF_nfets = value
            End Set
        End Property

        Private _OrigemBaseCalcIRRF_nfets As UAUADODB.Field

        Public Property OrigemBaseCalcIRRF_nfets() As UAUADODB.Field
            Get
                Return Me._OrigemBaseCalcIRRF_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._OrigemBaseCalcIRRF_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' ValParcDeduzirIRRF_nfets and ValBaseCalculoIRRF_nfets further down are separate fields,
        ''' and no member here combines them with ValIRRF_nfets.
        ''' </summary>
        Private _ValIRRF_nfets As UAUADODB.Field

        Public Property ValIRRF_nfets() As UAUADODB.Field
            Get
                Return Me._ValIRRF_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValIRRF_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Closes the IRRF group. As with the other DeduzirNf properties, its setter does nothing
        ''' beyond storing the reference.
        ''' </summary>
        Private _DeduzirNfIRRF_nfets As UAUADODB.Field

        Public Property DeduzirNfIRRF_nfets() As UAUADODB.Field
            Get
                Return Me._DeduzirNfIRRF_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DeduzirNfIRRF_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Start of the PIS group, in the same four-field layout as IRRF. PIS also appears later in
        ''' CodImpostoPIS_nfets, PorcBaseCalculoPIS_nfets, ValBaseCalculoPIS_nfets,
        ''' ValBasePisCredito_nfets, ValPisCredito_nfets and NumCimpPIS_nfets, all independent of
        ''' these four.
        ''' </summary>
        Private _PorcPIS_nfets As UAUADODB.Field

        Public Property PorcPIS_nfets() As UAUADODB.Field
            Get
                Return Me._PorcPIS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcPIS_nfets = value
            End Set
        End Property

        Private _OrigemBaseCalcPIS_nfets As UAUADODB.Field
        Public Property OrigemBaseCalcPIS_nfets() As UAUADODB.Field
            Get
                Return Me._OrigemBaseCalcPIS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._OrigemBaseCalcPIS_nfets = value
            End Set
        End Property

        Private _ValPIS_nfets As UAUADODB.Field

        Public Property ValPIS_nfets() As UAUADODB.Field
            Get
                Return Me._ValPIS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValPIS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Closes the PIS group. It is set and read separately from ValPIS_nfets, with no link
        ''' between them in this class.
        ''' </summary>
        Private _DeduzirNfPIS_nfets As UAUADODB.Field

        Public Property DeduzirNfPIS_nfets() As UAUADODB.Field
            Get
                Return Me._DeduzirNfPIS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DeduzirNfPIS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Start of the COFINS group. Its later relatives are CodImpostoCOFINS_nfets,
        ''' PorcBaseCalculoCOFINS_nfets, ValBaseCalculoCOFINS_nfets, ValBaseCofinsCredito_nfets,
        ''' ValCofinsCredito_nfets and NumCimpCOFINS_nfets. The casing Cofins versus COFINS varies
        ''' across those names, which matters for case-sensitive searches.
        ''' </summary>
        Private _PorcCOFINS_nfets As UAUADODB.Field

        Public Property PorcCOFINS_nfets() As UAUADODB.Field
            Get
                Return Me._PorcCOFINS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcCOFINS_nfets = value
            End Set
        End Property

        Private _OrigemBaseCalcCOFINS_nfets As UAUADODB.Field

        Public Property OrigemBaseCalcCOFINS_nfets() As UAUADODB.Field
            Get
                Return Me._OrigemBaseCalcCOFINS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._OrigemBaseCalcCOFINS_nfets = value
            End Set
        End Property

        Private _ValCOFINS_nfets As UAUADODB.Field

        Public Property ValCOFINS_nfets() As UAUADODB.Field
            Get
                Return Me._ValCOFINS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValCOFINS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Closes the COFINS group. Like the others it only stores and returns a reference.
        ''' </summary>
        Private _DeduzirNfCOFINS_nfets As UAUADODB.Field

        Public Property DeduzirNfCOFINS_nfets() As UAUADODB.Field
            Get
                Return Me._DeduzirNfCOFINS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DeduzirNfCOFINS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Start of the CSSL group. The names use CSSL here and in CodImpostoCSSL_nfets,
        ''' PorcBaseCalculoCSSL_nfets and ValBaseCalculoCSSL_nfets, but CSLL in NumCimpCSLL_nfets
        ''' and CSLLPossuiDiferencaXML_nfets, so a text search on one spelling misses the other
        ''' fields.
        ''' </summary>
        Private _PorcCSSL_nfets As UAUADODB.Field

        Public Property PorcCSSL_nfets() As UAUADODB.Field
            Get
                Return Me._PorcCSSL_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcCSSL_nfets = value
            End Set
        End Property

        Private _OrigemBaseCalcCSSL_nfets As UAUADODB.Field

        Public Property OrigemBaseCalcCSSL_nfets() As UAUADODB.Field
            Get
                Return Me._OrigemBaseCalcCSSL_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._OrigemBaseCalcCSSL_nfets = value
            End Set
        End Property

        Private _ValCSSL_nfets As UAUADODB.Field

        Public Property ValCSSL_nfets() As UAUADODB.Field
            Get
                Return Me._ValCSSL_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValCSSL_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Closes the CSSL group. It has the same pass-through getter and setter as the other
        ''' DeduzirNf properties.
        ''' </summary>
        Private _DeduzirNfCSSL_nfets As UAUADODB.Field

        Public Property DeduzirNfCSSL_nfets() As UAUADODB.Field
            Get
                Return Me._DeduzirNfCSSL_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DeduzirNfCSSL_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Start of the INSS group. The INSSAdicional fields near the end form a separate set that
        ''' no member here links to these.
        ''' </summary>
        Private _PorcINSS_nfets As UAUADODB.Field

        Public Property PorcINSS_nfets() As UAUADODB.Field
            Get
                Return Me._PorcINSS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcINSS_nfets = value
            End Set
        End Property

        Private _OrigemBaseCalcINSS_nfets As UAUADODB.Field
        Public Property OrigemBaseCalcINSS_nfets() As UAUADODB.Field
            Get
                Return Me._OrigemBaseCalcINSS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._OrigemBaseCalcINSS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' ValINSS_nfets is unrelated in this class to ValINSSAdicional_nfets, which is declared
        ''' further down without a property.
        ''' </summary>
        Private _ValINSS_nfets As UAUADODB.Field

        Public Property ValINSS_nfets() As UAUADODB.Field
            Get
                Return Me._ValINSS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValINSS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Closes the INSS group, the last of the six Porc, OrigemBaseCalc, Val and DeduzirNf
        ''' groups.
        ''' </summary>
        Private _DeduzirNfINSS_nfets As UAUADODB.Field

        Public Property DeduzirNfINSS_nfets() As UAUADODB.Field
            Get
                Return Me._DeduzirNfINSS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DeduzirNfINSS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' ValBenSociais_nfets stands alone after the six tax groups. Its property is a plain
        ''' pass-through like the rest.
        ''' </summary>
        Private _ValBenSociais_nfets As UAUADODB.Field

        ''' <summary>
        ''' Valor Benefícios Sociais
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.73</remarks>
        Public Property ValBenSociais_nfets() As UAUADODB.Field
            Get
                Return Me._ValBenSociais_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValBenSociais_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Código do Imposto IR
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.73</remarks>
        Private _CodImpostoIRRF_nfets As UAUADODB.Field

        ''' <summary>
        ''' The CodImposto properties follow in the order IRRF, PIS, COFINS, CSSL, INSS, ISS. This
        ''' differs from the ISS-first order of the groups above, but the order changes nothing at
        ''' run time.
        ''' </summary>
        Public Property CodImpostoIRRF_nfets() As UAUADODB.Field
            Get
                Return Me._CodImpostoIRRF_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CodImpostoIRRF_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Código do Imposto PIS
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.73</remarks>
        Private _CodImpostoPIS_nfets As UAUADODB.Field

        Public Property CodImpostoPIS_nfets() As UAUADODB.Field
            Get
                Return Me._CodImpostoPIS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CodImpostoPIS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Código do Imposto COFINS
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.73</remarks>
        Private _CodImpostoCOFINS_nfets As UAUADODB.Field

        Public Property CodImpostoCOFINS_nfets() As UAUADODB.Field
            Get
                Return Me._CodImpostoCOFINS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CodImpostoCOFINS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Código do Imposto COSLL
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.73</remarks>
        Private _CodImpostoCSSL_nfets As UAUADODB.Field

        Public Property CodImpostoCSSL_nfets() As UAUADODB.Field
            Get
                Return Me._CodImpostoCSSL_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CodImpostoCSSL_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Código do Imposto INSS
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.73</remarks>
        Private _CodImpostoINSS_nfets As UAUADODB.Field

        Public Property CodImpostoINSS_nfets() As UAUADODB.Field
            Get
                Return Me._CodImpostoINSS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CodImpostoINSS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Código do Imposto ISS
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.73</remarks>
        Private _CodImpostoISS_nfets As UAUADODB.Field

        ''' <summary>
        ''' CodImpostoISS_nfets ends the CodImposto series. None of the six is read by any other
        ''' member here, so each must be assigned on its own.
        ''' </summary>
        Public Property CodImpostoISS_nfets() As UAUADODB.Field
            Get
                Return Me._CodImpostoISS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CodImpostoISS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Percentual de redução da Base de Cálculo do ISS
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.86</remarks>
        Private _PorcBaseCalculoISS_nfets As UAUADODB.Field

        ''' <summary>
        ''' Per-tax PorcBaseCalculo and ValBaseCalculo pairs follow. Each pair is two separate
        ''' fields, and nothing here derives ValBaseCalculoISS_nfets from PorcBaseCalculoISS_nfets
        ''' or the other way round.
        ''' </summary>
        Public Property PorcBaseCalculoISS_nfets() As UAUADODB.Field
            Get
                Return Me._PorcBaseCalculoISS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcBaseCalculoISS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Valor da Base de Cálculo do ISS 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.86</remarks>
        Private _ValBaseCalculoISS_nfets As UAUADODB.Field

        Public Property ValBaseCalculoISS_nfets() As UAUADODB.Field
            Get
                Return Me._ValBaseCalculoISS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValBaseCalculoISS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Percentual de redução da Base de Cálculo do IRRF
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.86</remarks>
        Private _PorcBaseCalculoIRRF_nfets As UAUADODB.Field

        Public Property PorcBaseCalculoIRRF_nfets() As UAUADODB.Field
            Get
                Return Me._PorcBaseCalculoIRRF_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcBaseCalculoIRRF_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Valor da Base de Cálculo do IRRF 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.86</remarks>
        Private _ValBaseCalculoIRRF_nfets As UAUADODB.Field

        Public Property ValBaseCalculoIRRF_nfets() As UAUADODB.Field
            Get
                Return Me._ValBaseCalculoIRRF_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValBaseCalculoIRRF_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Percentual de redução da Base de Cálculo do PIS
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.86</remarks>
        Private _PorcBaseCalculoPIS_nfets As UAUADODB.Field

        Public Property PorcBaseCalculoPIS_nfets() As UAUADODB.Field
            Get
                Return Me._PorcBaseCalculoPIS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcBaseCalculoPIS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Valor da Base de Cálculo do PIS 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.86</remarks>
        Private _ValBaseCalculoPIS_nfets As UAUADODB.Field

        Public Property ValBaseCalculoPIS_nfets() As UAUADODB.Field
            Get
                Return Me._ValBaseCalculoPIS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValBaseCalculoPIS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Percentual de redução da Base de Cálculo do COFINS
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.86</remarks>
        Private _PorcBaseCalculoCOFINS_nfets As UAUADODB.Field

        Public Property PorcBaseCalculoCOFINS_nfets() As UAUADODB.Field
            Get
                Return Me._PorcBaseCalculoCOFINS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcBaseCalculoCOFINS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Valor da Base de Cálculo do COFINS 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.86</remarks>
        Private _ValBaseCalculoCOFINS_nfets As UAUADODB.Field

        Public Property ValBaseCalculoCOFINS_nfets() As UAUADODB.Field
            Get
                Return Me._ValBaseCalculoCOFINS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValBaseCalculoCOFINS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Percentual de redução da Base de Cálculo do CSLL
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.86</remarks>
        Private _PorcBaseCalculoCSSL_nfets As UAUADODB.Field

        Public Property PorcBaseCalculoCSSL_nfets() As UAUADODB.Field
            Get
                Return Me._PorcBaseCalculoCSSL_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcBaseCalculoCSSL_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Valor da Base de Cálculo do CSLL 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.86</remarks>
        Private _ValBaseCalculoCSSL_nfets As UAUADODB.Field

        Public Property ValBaseCalculoCSSL_nfets() As UAUADODB.Field
            Get
                Return Me._ValBaseCalculoCSSL_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValBaseCalculoCSSL_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Percentual de redução da Base de Cálculo do INSS
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.87</remarks>
        Private _PorcBaseCalculoINSS_nfets As UAUADODB.Field

        ''' <summary>
        ''' The INSS base pair follows the same pass-through pattern as the ISS, IRRF, PIS, COFINS
        ''' and CSSL pairs before it.
        ''' </summary>
        Public Property PorcBaseCalculoINSS_nfets() As UAUADODB.Field
            Get
                Return Me._PorcBaseCalculoINSS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcBaseCalculoINSS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Valor da Base de Cálculo do INSS 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.87</remarks>
        Private _ValBaseCalculoINSS_nfets As UAUADODB.Field

        Public Property ValBaseCalculoINSS_nfets() As UAUADODB.Field
            Get
                Return Me._ValBaseCalculoINSS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValBaseCalculoINSS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Valor da Parcela a deduzir do IRRF 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.87</remarks>
        Private _ValParcDeduzirIRRF_nfets As UAUADODB.Field

        ''' <summary>
        ''' ValParcDeduzirIRRF_nfets has no counterpart for the other taxes in this class. It is
        ''' stored and returned like every other field.
        ''' </summary>
        Public Property ValParcDeduzirIRRF_nfets() As UAUADODB.Field
            Get
                Return Me._ValParcDeduzirIRRF_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValParcDeduzirIRRF_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Valor da Base de Cálculo do Crédito de PIS
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.89</remarks>
        Private _ValBasePisCredito_nfets As UAUADODB.Field

        ''' <summary>
        ''' The four credit fields, a base and a value for PIS and for COFINS, are independent
        ''' pass-throughs. No member here relates a base to its value.
        ''' </summary>
        Public Property ValBasePisCredito_nfets() As UAUADODB.Field
            Get
                Return Me._ValBasePisCredito_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValBasePisCredito_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Valor do Crédito de PIS
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.89</remarks>
        Private _ValPisCredito_nfets As UAUADODB.Field

        Public Property ValPisCredito_nfets() As UAUADODB.Field
            Get
                Return Me._ValPisCredito_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValPisCredito_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Valor da Base de Cálculo do Crédito de Cofins
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.89</remarks>
        Private _ValBaseCofinsCredito_nfets As UAUADODB.Field

        Public Property ValBaseCofinsCredito_nfets() As UAUADODB.Field
            Get
                Return Me._ValBaseCofinsCredito_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValBaseCofinsCredito_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Valor do Crédito de Cofins
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.89</remarks>
        Private _ValCofinsCredito_nfets As UAUADODB.Field

        Public Property ValCofinsCredito_nfets() As UAUADODB.Field
            Get
                Return Me._ValCofinsCredito_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValCofinsCredito_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Número do CIMP do ISS (Pis Indústria)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.93</remarks>
        Private _NumCimpISS_nfets As UAUADODB.Field

        ''' <summary>
        ''' The NumCimp properties run ISS, IRRF, PIS, COFINS, CSLL, INSS. Code that fills all of
        ''' them must set each one, since none takes a default from another.
        ''' </summary>
        Public Property NumCimpISS_nfets() As UAUADODB.Field
            Get
                Return Me._NumCimpISS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumCimpISS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Número do CIMP do IRRF
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.93</remarks>
        Private _NumCimpIRRF_nfets As UAUADODB.Field

        Public Property NumCimpIRRF_nfets() As UAUADODB.Field
            Get
                Return Me._NumCimpIRRF_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumCimpIRRF_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Número do CIMP do PIS (Pis Indústria)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.93</remarks>
        Private _NumCimpPIS_nfets As UAUADODB.Field

        Public Property NumCimpPIS_nfets() As UAUADODB.Field
            Get
                Return Me._NumCimpPIS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumCimpPIS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Número do CIMP do COFINS (Pis Indústria)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.93</remarks>
        Private _NumCimpCOFINS_nfets As UAUADODB.Field

        Public Property NumCimpCOFINS_nfets() As UAUADODB.Field
            Get
                Return Me._NumCimpCOFINS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumCimpCOFINS_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Número do CIMP do CSLL
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.93</remarks>
        Private _NumCimpCSLL_nfets As UAUADODB.Field

        Public Property NumCimpCSLL_nfets() As UAUADODB.Field
            Get
                Return Me._NumCimpCSLL_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumCimpCSLL_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' Número do CIMP do INSS
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Campo a partir da versão 10.93</remarks>
        Private _NumCimpINSS_nfets As UAUADODB.Field

        Public Property NumCimpINSS_nfets() As UAUADODB.Field
            Get
                Return Me._NumCimpINSS_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumCimpINSS_nfets = value
            End Set
        End Property
        ''' <summary>
        ''' The INSSAdicional fields start here. Only OrigemBaseCalcINSSAdicional_nfets,
        ''' PorcBaseCalculoINSSAdicional_nfets and PorcINSSAdicional_nfets have public properties,
        ''' each a plain pass-through.
        ''' </summary>
        Private _OrigemBaseCalcINSSAdicional_nfets As UAUADODB.Field
        Public Property OrigemBaseCalcINSSAdicional_nfets() As UAUADODB.Field
            Get
                Return Me._OrigemBaseCalcINSSAdicional_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._OrigemBaseCalcINSSAdicional_nfets = value
            End Set
        End Property
        Private _PorcBaseCalculoINSSAdicional_nfets As UAUADODB.Field
        Public Property PorcBaseCalculoINSSAdicional_nfets() As UAUADODB.Field
            Get
                Return Me._PorcBaseCalculoINSSAdicional_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcBaseCalculoINSSAdicional_nfets = value
            End Set
        End Property
        ''' <summary>
        ''' PorcINSSAdicional_nfets is the last field in MyFields to have a public property. Every
        ''' field declared after it has none.
        ''' </summary>
        Private _PorcINSSAdicional_nfets As UAUADODB.Field
        Public Property PorcINSSAdicional_nfets() As UAUADODB.Field
            Get
                Return Me._PorcINSSAdicional_nfets
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcINSSAdicional_nfets = value
            End Set
        End Property

        ''' <summary>
        ''' From here on the fields are declared without a property, so they can be read or assigned
        ''' only from code inside MyFields. Being private to the nested class, they are not
        ''' reachable from the enclosing class the way the fields above are through their
        ''' properties.
        ''' </summary>
        Private _DeduzirNfINSSAdicional_nfets As UAUADODB.Field

        ''' <summary>
        ''' Like its neighbours, TipoINSSAdicional_nfets remains Nothing unless code within MyFields
        ''' assigns it.
        ''' </summary>
        Private _TipoINSSAdicional_nfets As UAUADODB.Field

        Private _ValINSSAdicional_nfets As UAUADODB.Field

        Private _ValBaseCalculoINSSAdicional_nfets As UAUADODB.Field

        ''' <summary>
        ''' There are six PossuiDiferencaXML fields, one per tax from ISS to INSS, with the CSLL
        ''' spelling. Like the other fields without a property, they stay Nothing unless code inside
        ''' MyFields assigns them.
        ''' </summary>
        Private _ISSPossuiDiferencaXML_nfets As UAUADODB.Field
        Private _IRRFPossuiDiferencaXML_nfets As UAUADODB.Field
        Private _PISPossuiDiferencaXML_nfets As UAUADODB.Field
        Private _COFINSPossuiDiferencaXML_nfets As UAUADODB.Field
        Private _CSLLPossuiDiferencaXML_nfets As UAUADODB.Field
        Private _INSSPossuiDiferencaXML_nfets As UAUADODB.Field

        ''' <summary>
        ''' The CBS and IBS fields follow: a Porc and PorcEfetiva pair each for CBS, IBS UF and IBS
        ''' Municipio, then the value, NumCimp, reduction and CodImposto fields, none with a
        ''' property.
        ''' </summary>
        Private _PorcCBS_nfets As UAUADODB.Field
        Private _PorcCBSEfetiva_nfets As UAUADODB.Field

        'IBS UF
        Private _PorcIBSUF_nfets As UAUADODB.Field

        ''' <summary>
        ''' Paired with _PorcIBSUF_nfets in the same way that _PorcCBSEfetiva_nfets is paired with
        ''' _PorcCBS_nfets.
        ''' </summary>
        Private _PorcIBSUFEfetiva_nfets As UAUADODB.Field

        'IBS Municipio
        Private _PorcIBSMunicipio_nfets As UAUADODB.Field
        ''' <summary>
        ''' Completes the three Porc and PorcEfetiva pairs. Nothing here relates an Efetiva field to
        ''' its plain counterpart.
        ''' </summary>
        Private _PorcIBSMunicipioEfetiva_nfets As UAUADODB.Field

        ''' <summary>
        ''' ValBaseCBSIBS_nfets is a single field whose name covers CBS and IBS together, whereas
        ''' each older tax above has its own ValBaseCalculo field.
        ''' </summary>
        Private _ValBaseCBSIBS_nfets As UAUADODB.Field

        Private _ValCBS_nfets As UAUADODB.Field

        Private _ValIBSUF_nfets As UAUADODB.Field

        ''' <summary>
        ''' The IBS value fields are split into UF and Municipio, matching the split of the Porc
        ''' fields above.
        ''' </summary>
        Private _ValIBSMunicipio_nfets As UAUADODB.Field

        ''' <summary>
        ''' The NumCimp names shorten the municipal part to IBSMun, while the Porc and Val names
        ''' spell out IBSMunicipio. A search for one form misses the other.
        ''' </summary>
        Private _NumCimpCBS_nfets As UAUADODB.Field

        Private _NumCimpIBSUF_nfets As UAUADODB.Field

        Private _NumCimpIBSMun_nfets As UAUADODB.Field
        'Reduções de alíquotas
        Private _PorcentReducaoCBS_nfets As UAUADODB.Field

        ''' <summary>
        ''' PorcentReducaoIBS_nfets is one field for IBS as a whole, not split into UF and Municipio
        ''' like the rates and values above.
        ''' </summary>
        Private _PorcentReducaoIBS_nfets As UAUADODB.Field

        Private _CodImpostoCBS_nfets As UAUADODB.Field

        Private _CodImpostoIBSUF_nfets As UAUADODB.Field

        ''' <summary>
        ''' CodImpostoIBSMun_nfets is the last field. Any new field added to MyFields needs its own
        ''' backing field and, to be reachable from outside MyFields, its own property in the
        ''' pattern used above.
        ''' </summary>
        Private _CodImpostoIBSMun_nfets As UAUADODB.Field

    End Class

#End Region

End Class
