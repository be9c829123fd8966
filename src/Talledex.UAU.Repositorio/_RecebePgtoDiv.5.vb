' Declares, for the abstract entity _RecebePgtoDiv built on DAL.SqlClientEntity, the names of its
' 45 columns and a private holder with one UAUADODB.Field slot per column. ColumnNames supplies
' each name as a string constant whose value matches its identifier. MyFields mirrors that list
' with a backing field and a read-write property per name, kept in the same order. The two lists
' are tied only by matching spelling and position, and the compiler does not check that they stay
' aligned. Being MustInherit, _RecebePgtoDiv is used through a derived class rather than created
' with New.
Partial Public MustInherit Class _RecebePgtoDiv
    Inherits DAL.SqlClientEntity

#Region "Column Names Class"

    Partial Public Class RecebePgtoDivColumnNames

    End Class

#End Region

#Region "Column Names Class Hidden By ComVisibleAttribute"

    ''' <summary>
    ''' ComVisible(False) keeps this nested class and its constants out of what COM interop
    ''' exposes, so COM callers cannot reach these names even though the class is Public. .NET
    ''' callers see it as usual.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

#Region "Property: Empresa_Rpd"
        ''' <summary>
        ''' Const members are implicitly Shared, so this is read as
        ''' _RecebePgtoDiv.ColumnNames.Empresa_Rpd without an instance. The compiler copies the
        ''' string into each calling assembly, so changing it takes a rebuild of every caller and
        ''' not just of this project.
        ''' </summary>
        Public Const Empresa_Rpd As String = "Empresa_Rpd"
#End Region

#Region "Property: NumReceb_Rpd"
        ''' <summary>
        ''' NumReceb_Rpd is the second of the 45 names. _NumReceb_Rpd and the NumReceb_Rpd property
        ''' are also second in MyFields, and that matching position is what keeps the lists aligned.
        ''' </summary>
        Public Const NumReceb_Rpd As String = "NumReceb_Rpd"
#End Region

#Region "Property: TipoRpg_Rpd"
        ''' <summary>
        ''' Each quoted value repeats its identifier exactly, so comparing the text in the quotes
        ''' with the name on the left catches a typo. TipoRpg_Rpd (third) and Tipo_Rpd (ninth)
        ''' differ only by the letters Rpg and are easy to swap.
        ''' </summary>
        Public Const TipoRpg_Rpd As String = "TipoRpg_Rpd"
#End Region

#Region "Property: NumCont_Rpd"
        Public Const NumCont_Rpd As String = "NumCont_Rpd"
#End Region

#Region "Property: NumParc_Rpd"
        ''' <summary>
        ''' NumParc_Rpd (fifth) and NumParcGer_Rpd (tenth) share the same opening letters. Use the
        ''' full constant when matching a column, because a match on the start of the name alone
        ''' cannot tell them apart.
        ''' </summary>
        Public Const NumParc_Rpd As String = "NumParc_Rpd"
#End Region

#Region "Property: NumVend_Rpd"
        Public Const NumVend_Rpd As String = "NumVend_Rpd"
#End Region

#Region "Property: Obra_Rpd"
        Public Const Obra_Rpd As String = "Obra_Rpd"
#End Region

#Region "Property: ParcType_Rpd"
        Public Const ParcType_Rpd As String = "ParcType_Rpd"
#End Region

#Region "Property: Tipo_Rpd"
        Public Const Tipo_Rpd As String = "Tipo_Rpd"
#End Region

#Region "Property: NumParcGer_Rpd"
        Public Const NumParcGer_Rpd As String = "NumParcGer_Rpd"
#End Region

#Region "Property: PercentValor_Rpd"
        ''' <summary>
        ''' PercentValor_Rpd (11th) through PercentDesc_Rpd (18th) form an unbroken block of eight
        ''' Percent names before Cap_Rpd at 19th. A name inserted inside this block shifts every
        ''' later position by one in both lists.
        ''' </summary>
        Public Const PercentValor_Rpd As String = "PercentValor_Rpd"
#End Region

#Region "Property: PercentPrinc_Rpd"
        Public Const PercentPrinc_Rpd As String = "PercentPrinc_Rpd"
#End Region

#Region "Property: PercentCorr_Rpd"
        Public Const PercentCorr_Rpd As String = "PercentCorr_Rpd"
#End Region

#Region "Property: PercentJurComp_Rpd"
        Public Const PercentJurComp_Rpd As String = "PercentJurComp_Rpd"
#End Region

#Region "Property: PercentJurAtr_Rpd"
        Public Const PercentJurAtr_Rpd As String = "PercentJurAtr_Rpd"
#End Region

#Region "Property: PercentMultaAtr_Rpd"
        Public Const PercentMultaAtr_Rpd As String = "PercentMultaAtr_Rpd"
#End Region

#Region "Property: PercentAcres_Rpd"
        Public Const PercentAcres_Rpd As String = "PercentAcres_Rpd"
#End Region

#Region "Property: PercentDesc_Rpd"
        Public Const PercentDesc_Rpd As String = "PercentDesc_Rpd"
#End Region

#Region "Property: Cap_Rpd"
        ''' <summary>
        ''' From Cap_Rpd (19th) to CapDesconto_Rpd (27th) the block holds eight Cap names, with one
        ''' Percent name, PercentCorrAtr_Rpd, at 20th. So the Percent and Cap names are not grouped
        ''' strictly by prefix.
        ''' </summary>
        Public Const Cap_Rpd As String = "Cap_Rpd"
#End Region

#Region "Property: PercentCorrAtr_Rpd"
        Public Const PercentCorrAtr_Rpd As String = "PercentCorrAtr_Rpd"
#End Region

#Region "Property: CapCorrecaoAtr_Rpd"
        Public Const CapCorrecaoAtr_Rpd As String = "CapCorrecaoAtr_Rpd"
#End Region

#Region "Property: CapJuros_Rpd"
        Public Const CapJuros_Rpd As String = "CapJuros_Rpd"
#End Region

#Region "Property: CapCorrecao_Rpd"
        Public Const CapCorrecao_Rpd As String = "CapCorrecao_Rpd"
#End Region

#Region "Property: CapMulta_Rpd"
        Public Const CapMulta_Rpd As String = "CapMulta_Rpd"
#End Region

#Region "Property: CapJurosAtr_Rpd"
        Public Const CapJurosAtr_Rpd As String = "CapJurosAtr_Rpd"
#End Region

#Region "Property: CapAcrescimo_Rpd"
        Public Const CapAcrescimo_Rpd As String = "CapAcrescimo_Rpd"
#End Region

#Region "Property: CapDesconto_Rpd"
        Public Const CapDesconto_Rpd As String = "CapDesconto_Rpd"
#End Region

#Region "Property: PercentDescAntec_Rpd"
        ''' <summary>
        ''' From here the list pairs a Percent name with a Cap name on the next line, as with 28th
        ''' and 29th. The two stems are spelled differently here (DescAntec versus DescontoAntec),
        ''' so a partner name cannot be built by swapping the prefix.
        ''' </summary>
        Public Const PercentDescAntec_Rpd As String = "PercentDescAntec_Rpd"
#End Region

#Region "Property: CapDescontoAntec_Rpd"
        Public Const CapDescontoAntec_Rpd As String = "CapDescontoAntec_Rpd"
#End Region

#Region "Property: PercentJurCompEmb_Rpd"
        Public Const PercentJurCompEmb_Rpd As String = "PercentJurCompEmb_Rpd"
#End Region

#Region "Property: PercentCorrEmb_Rpd"
        Public Const PercentCorrEmb_Rpd As String = "PercentCorrEmb_Rpd"
#End Region

#Region "Property: PercentTaxaBol_Rpd"
        ''' <summary>
        ''' PercentTaxaBol_Rpd (32nd) and CapTaxaBol_Rpd (33rd) share the identical stem TaxaBol,
        ''' unlike the DescAntec and DescontoAntec pair above it.
        ''' </summary>
        Public Const PercentTaxaBol_Rpd As String = "PercentTaxaBol_Rpd"
#End Region

#Region "Property: CapTaxaBol_Rpd"
        Public Const CapTaxaBol_Rpd As String = "CapTaxaBol_Rpd"
#End Region

#Region "Property: ObraFiscal_Rpd"
        ''' <summary>
        ''' ObraFiscal_Rpd (34th) and Obra_Rpd (7th) are separate names that share a prefix. Each
        ''' has its own constant, field and property, so a value kept under one is never reachable
        ''' through the other.
        ''' </summary>
        Public Const ObraFiscal_Rpd As String = "ObraFiscal_Rpd"
#End Region

#Region "Property: PercentDescontoCusta_Rpd"
        ''' <summary>
        ''' PercentDescontoCusta_Rpd (35th) and CapDescontoCusta_Rpd (36th) keep the
        ''' Percent-then-Cap order and share the stem DescontoCusta.
        ''' </summary>
        Public Const PercentDescontoCusta_Rpd As String = "PercentDescontoCusta_Rpd"
#End Region

#Region "Property: CapDescontoCusta_Rpd"
        Public Const CapDescontoCusta_Rpd As String = "CapDescontoCusta_Rpd"
#End Region

#Region "Property: PercentDescontoImposto_Rpd"
        ''' <summary>
        ''' PercentDescontoImposto_Rpd (37th) has no Cap name with the same stem anywhere in this
        ''' list. It stands alone rather than as half of a pair.
        ''' </summary>
        Public Const PercentDescontoImposto_Rpd As String = "PercentDescontoImposto_Rpd"
#End Region

#Region "Property: HistLancRec_Rpd"
        Public Const HistLancRec_Rpd As String = "HistLancRec_Rpd"
#End Region

#Region "Property: CapRepasse_Rpd"
        Public Const CapRepasse_Rpd As String = "CapRepasse_Rpd"
#End Region

#Region "Property: DataContabil_Rpd"
        ''' <summary>
        ''' DataContabil_Rpd is 40th and the last name with the uppercase "_Rpd" suffix before the
        ''' lowercase run of four names that follows.
        ''' </summary>
        Public Const DataContabil_Rpd As String = "DataContabil_Rpd"
#End Region

#Region "Property: ValorPrincipalPrice_rpd"
        ''' <summary>
        ''' From here through PercentDescontoCondicional_rpd the names end in lowercase "_rpd"
        ''' while all others end in "_Rpd". The strings are kept exactly as written, so keep
        ''' each one identical to its column name rather than evening out the case.
        ''' </summary>
        Public Const ValorPrincipalPrice_rpd As String = "ValorPrincipalPrice_rpd"
#End Region

#Region "Property: ValorJurosPrice_rpd"
        ''' <summary>
        ''' VB identifiers ignore case, so declaring ValorJurosPrice_Rpd beside ValorJurosPrice_rpd
        ''' in this class would be a duplicate-name error. Only the quoted string keeps the
        ''' lowercase suffix as distinct text, and default .NET string equality is case-sensitive.
        ''' </summary>
        Public Const ValorJurosPrice_rpd As String = "ValorJurosPrice_rpd"
#End Region

#Region "Property: CapDescontoCondicional_rpd"
        ''' <summary>
        ''' CapDescontoCondicional_rpd (43rd) comes before PercentDescontoCondicional_rpd (44th).
        ''' That reverses the Percent-then-Cap order used by the earlier pairs, so don't assume the
        ''' Percent name always comes first.
        ''' </summary>
        Public Const CapDescontoCondicional_rpd As String = "CapDescontoCondicional_rpd"
#End Region

#Region "Property: PercentDescontoCondicional_rpd"
        Public Const PercentDescontoCondicional_rpd As String = "PercentDescontoCondicional_rpd"
#End Region

#Region "Property: NumMdr_Rpd"
        ''' <summary>
        ''' NumMdr_Rpd goes back to the "_Rpd" suffix. It is the last column in both this list
        ''' and MyFields, so a new column added after it must be appended in both places to keep
        ''' the two orders aligned.
        ''' </summary>
        Public Const NumMdr_Rpd As String = "NumMdr_Rpd"
#End Region

    End Class
#End Region

#Region "Fields Class"

    ''' <summary>
    ''' Private, so only _RecebePgtoDiv and its nested types can use it. It holds one
    ''' UAUADODB.Field slot for each constant in ColumnNames, with the same names in the same
    ''' order. Nothing in this class fills the slots, and each one stays Nothing until a caller
    ''' assigns it.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Backing fields start as Nothing. Reading a property before it has been set returns
        ''' Nothing rather than raising an error, so code that reads a Field has to allow for an
        ''' unset slot.
        ''' </summary>
        Private _Empresa_Rpd As UAUADODB.Field
        ''' <summary>
        ''' Each backing name is its property name with a leading underscore. VB ignores case, so a
        ''' field that differed from its property only by letter case would clash, and the
        ''' underscore is what keeps the two names apart.
        ''' </summary>
        Private _NumReceb_Rpd As UAUADODB.Field
        Private _TipoRpg_Rpd As UAUADODB.Field
        Private _NumCont_Rpd As UAUADODB.Field
        Private _NumParc_Rpd As UAUADODB.Field
        Private _NumVend_Rpd As UAUADODB.Field
        Private _Obra_Rpd As UAUADODB.Field
        Private _ParcType_Rpd As UAUADODB.Field
        Private _Tipo_Rpd As UAUADODB.Field
        Private _NumParcGer_Rpd As UAUADODB.Field
        Private _PercentValor_Rpd As UAUADODB.Field
        Private _PercentPrinc_Rpd As UAUADODB.Field
        Private _PercentCorr_Rpd As UAUADODB.Field
        Private _PercentJurComp_Rpd As UAUADODB.Field
        Private _PercentJurAtr_Rpd As UAUADODB.Field
        Private _PercentMultaAtr_Rpd As UAUADODB.Field
        Private _PercentAcres_Rpd As UAUADODB.Field
        Private _PercentDesc_Rpd As UAUADODB.Field
        ''' <summary>
        ''' _Cap_Rpd is 19th here, as Cap_Rpd is 19th in ColumnNames. Counting to a known entry in
        ''' both lists is a quick way to confirm after an edit that they still line up.
        ''' </summary>
        Private _Cap_Rpd As UAUADODB.Field
        Private _PercentCorrAtr_Rpd As UAUADODB.Field
        Private _CapCorrecaoAtr_Rpd As UAUADODB.Field
        Private _CapJuros_Rpd As UAUADODB.Field
        Private _CapCorrecao_Rpd As UAUADODB.Field
        Private _CapMulta_Rpd As UAUADODB.Field
        Private _CapJurosAtr_Rpd As UAUADODB.Field
        Private _CapAcrescimo_Rpd As UAUADODB.Field
        Private _CapDesconto_Rpd As UAUADODB.Field
        Private _PercentDescAntec_Rpd As UAUADODB.Field
        Private _CapDescontoAntec_Rpd As UAUADODB.Field
        Private _PercentJurCompEmb_Rpd As UAUADODB.Field
        Private _PercentCorrEmb_Rpd As UAUADODB.Field
        Private _PercentTaxaBol_Rpd As UAUADODB.Field
        Private _CapTaxaBol_Rpd As UAUADODB.Field
        Private _ObraFiscal_Rpd As UAUADODB.Field
        Private _PercentDescontoCusta_Rpd As UAUADODB.Field
        Private _CapDescontoCusta_Rpd As UAUADODB.Field
        Private _PercentDescontoImposto_Rpd As UAUADODB.Field
        Private _HistLancRec_Rpd As UAUADODB.Field
        Private _CapRepasse_Rpd As UAUADODB.Field
        ''' <summary>
        ''' _DataContabil_Rpd is 40th, matching its constant. The next four fields carry the
        ''' lowercase suffix, copied from ColumnNames.
        ''' </summary>
        Private _DataContabil_Rpd As UAUADODB.Field
        ''' <summary>
        ''' The lowercase "_rpd" here only mirrors the constant for readability. VB would treat
        ''' _ValorPrincipalPrice_Rpd as the same field name, so the case makes no difference to the
        ''' compiler.
        ''' </summary>
        Private _ValorPrincipalPrice_rpd As UAUADODB.Field
        Private _ValorJurosPrice_rpd As UAUADODB.Field
        Private _CapDescontoCondicional_rpd As UAUADODB.Field
        Private _PercentDescontoCondicional_rpd As UAUADODB.Field
        ''' <summary>
        ''' _NumMdr_Rpd closes the backing fields at 45, the same count as the 45 constants in
        ''' ColumnNames and the 45 properties below.
        ''' </summary>
        Private _NumMdr_Rpd As UAUADODB.Field

        ''' <summary>
        ''' Every property below is a plain pass-through. The getter returns the backing field,
        ''' and the setter stores the value it is given without any check. Assigning Nothing is
        ''' accepted and empties the slot, and when a slot is set twice only the last value is
        ''' kept. Adding a column takes three matching pieces spelled the same way: a constant
        ''' in ColumnNames, a backing field, and a property here.
        ''' </summary>
        Public Property Empresa_Rpd() As UAUADODB.Field
            Get
                ' The getter creates nothing on demand. If no caller has assigned Empresa_Rpd, the
                ' result is Nothing, and reading a member of it then raises a
                ' NullReferenceException at that caller.
                Return _Empresa_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' VB gives an auto-implemented property a hidden field named with a leading
                ' underscore. Turning Empresa_Rpd into an auto-property while _Empresa_Rpd is
                ' still declared would therefore not compile; drop the explicit field in the same
                ' change.
                _Empresa_Rpd = value
            End Set
        End Property

        Public Property NumReceb_Rpd() As UAUADODB.Field
            Get
                Return _NumReceb_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' Assignment raises no event and sets no flag. Nothing here records whether a slot
                ' was ever set, so a Nothing read cannot tell a slot that was never assigned from
                ' one assigned Nothing.
                _NumReceb_Rpd = value
            End Set
        End Property

        Public Property TipoRpg_Rpd() As UAUADODB.Field
            Get
                Return _TipoRpg_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TipoRpg_Rpd = value
            End Set
        End Property

        Public Property NumCont_Rpd() As UAUADODB.Field
            Get
                Return _NumCont_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumCont_Rpd = value
            End Set
        End Property

        Public Property NumParc_Rpd() As UAUADODB.Field
            Get
                Return _NumParc_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumParc_Rpd = value
            End Set
        End Property

        Public Property NumVend_Rpd() As UAUADODB.Field
            Get
                Return _NumVend_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumVend_Rpd = value
            End Set
        End Property

        ''' <summary>
        ''' Obra_Rpd and ObraFiscal_Rpd are independent slots. Assigning one leaves the other as it
        ''' was, so code that needs both must set both.
        ''' </summary>
        Public Property Obra_Rpd() As UAUADODB.Field
            Get
                Return _Obra_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Obra_Rpd = value
            End Set
        End Property

        Public Property ParcType_Rpd() As UAUADODB.Field
            Get
                Return _ParcType_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ParcType_Rpd = value
            End Set
        End Property

        Public Property Tipo_Rpd() As UAUADODB.Field
            Get
                Return _Tipo_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Tipo_Rpd = value
            End Set
        End Property

        Public Property NumParcGer_Rpd() As UAUADODB.Field
            Get
                Return _NumParcGer_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumParcGer_Rpd = value
            End Set
        End Property

        Public Property PercentValor_Rpd() As UAUADODB.Field
            Get
                Return _PercentValor_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PercentValor_Rpd = value
            End Set
        End Property

        Public Property PercentPrinc_Rpd() As UAUADODB.Field
            Get
                Return _PercentPrinc_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PercentPrinc_Rpd = value
            End Set
        End Property

        Public Property PercentCorr_Rpd() As UAUADODB.Field
            Get
                Return _PercentCorr_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PercentCorr_Rpd = value
            End Set
        End Property

        Public Property PercentJurComp_Rpd() As UAUADODB.Field
            Get
                Return _PercentJurComp_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PercentJurComp_Rpd = value
            End Set
        End Property

        Public Property PercentJurAtr_Rpd() As UAUADODB.Field
            Get
                Return _PercentJurAtr_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PercentJurAtr_Rpd = value
            End Set
        End Property

        Public Property PercentMultaAtr_Rpd() As UAUADODB.Field
            Get
                Return _PercentMultaAtr_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PercentMultaAtr_Rpd = value
            End Set
        End Property

        Public Property PercentAcres_Rpd() As UAUADODB.Field
            Get
                Return _PercentAcres_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PercentAcres_Rpd = value
            End Set
        End Property

        Public Property PercentDesc_Rpd() As UAUADODB.Field
            Get
                Return _PercentDesc_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PercentDesc_Rpd = value
            End Set
        End Property

        ''' <summary>
        ''' Cap_Rpd is exposed only through this property. Its backing field is Private, so even
        ''' code inside MyFields' outer class reaches the slot through the getter and setter here.
        ''' </summary>
        Public Property Cap_Rpd() As UAUADODB.Field
            Get
                Return _Cap_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Cap_Rpd = value
            End Set
        End Property

        Public Property PercentCorrAtr_Rpd() As UAUADODB.Field
            Get
                Return _PercentCorrAtr_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PercentCorrAtr_Rpd = value
            End Set
        End Property

        Public Property CapCorrecaoAtr_Rpd() As UAUADODB.Field
            Get
                Return _CapCorrecaoAtr_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapCorrecaoAtr_Rpd = value
            End Set
        End Property

        Public Property CapJuros_Rpd() As UAUADODB.Field
            Get
                Return _CapJuros_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapJuros_Rpd = value
            End Set
        End Property

        Public Property CapCorrecao_Rpd() As UAUADODB.Field
            Get
                Return _CapCorrecao_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapCorrecao_Rpd = value
            End Set
        End Property

        Public Property CapMulta_Rpd() As UAUADODB.Field
            Get
                Return _CapMulta_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapMulta_Rpd = value
            End Set
        End Property

        Public Property CapJurosAtr_Rpd() As UAUADODB.Field
            Get
                Return _CapJurosAtr_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapJurosAtr_Rpd = value
            End Set
        End Property

        Public Property CapAcrescimo_Rpd() As UAUADODB.Field
            Get
                Return _CapAcrescimo_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapAcrescimo_Rpd = value
            End Set
        End Property

        Public Property CapDesconto_Rpd() As UAUADODB.Field
            Get
                Return _CapDesconto_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapDesconto_Rpd = value
            End Set
        End Property

        Public Property PercentDescAntec_Rpd() As UAUADODB.Field
            Get
                Return _PercentDescAntec_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PercentDescAntec_Rpd = value
            End Set
        End Property

        Public Property CapDescontoAntec_Rpd() As UAUADODB.Field
            Get
                Return _CapDescontoAntec_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapDescontoAntec_Rpd = value
            End Set
        End Property

        Public Property PercentJurCompEmb_Rpd() As UAUADODB.Field
            Get
                Return _PercentJurCompEmb_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PercentJurCompEmb_Rpd = value
            End Set
        End Property

        Public Property PercentCorrEmb_Rpd() As UAUADODB.Field
            Get
                Return _PercentCorrEmb_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PercentCorrEmb_Rpd = value
            End Set
        End Property

        Public Property PercentTaxaBol_Rpd() As UAUADODB.Field
            Get
                Return _PercentTaxaBol_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PercentTaxaBol_Rpd = value
            End Set
        End Property

        Public Property CapTaxaBol_Rpd() As UAUADODB.Field
            Get
                Return _CapTaxaBol_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapTaxaBol_Rpd = value
            End Set
        End Property

        Public Property ObraFiscal_Rpd() As UAUADODB.Field
            Get
                Return _ObraFiscal_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ObraFiscal_Rpd = value
            End Set
        End Property

        Public Property PercentDescontoCusta_Rpd() As UAUADODB.Field
            Get
                Return _PercentDescontoCusta_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PercentDescontoCusta_Rpd = value
            End Set
        End Property

        Public Property CapDescontoCusta_Rpd() As UAUADODB.Field
            Get
                Return _CapDescontoCusta_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapDescontoCusta_Rpd = value
            End Set
        End Property

        Public Property PercentDescontoImposto_Rpd() As UAUADODB.Field
            Get
                Return _PercentDescontoImposto_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PercentDescontoImposto_Rpd = value
            End Set
        End Property

        Public Property HistLancRec_Rpd() As UAUADODB.Field
            Get
                Return _HistLancRec_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _HistLancRec_Rpd = value
            End Set
        End Property

        Public Property CapRepasse_Rpd() As UAUADODB.Field
            Get
                Return _CapRepasse_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapRepasse_Rpd = value
            End Set
        End Property

        Public Property DataContabil_Rpd() As UAUADODB.Field
            Get
                Return _DataContabil_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataContabil_Rpd = value
            End Set
        End Property

        ''' <summary>
        ''' The property names copy the constant names letter for letter, including the
        ''' lowercase "_rpd" suffix on these four. A rename in one list therefore needs the same
        ''' rename in the other to keep them matched by name.
        ''' </summary>
        Public Property ValorPrincipalPrice_rpd() As UAUADODB.Field
            Get
                ' The four lowercase-suffixed properties follow the same plain get and set as
                ' every other slot. Their spelling changes nothing about behaviour, only the name
                ' seen in code.
                Return _ValorPrincipalPrice_rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorPrincipalPrice_rpd = value
            End Set
        End Property

        Public Property ValorJurosPrice_rpd() As UAUADODB.Field
            Get
                Return _ValorJurosPrice_rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorJurosPrice_rpd = value
            End Set
        End Property

        Public Property CapDescontoCondicional_rpd() As UAUADODB.Field
            Get
                Return _CapDescontoCondicional_rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapDescontoCondicional_rpd = value
            End Set
        End Property

        Public Property PercentDescontoCondicional_rpd() As UAUADODB.Field
            Get
                Return _PercentDescontoCondicional_rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PercentDescontoCondicional_rpd = value
            End Set
        End Property

        ''' <summary>
        ''' MyFields is Private, so adding or renaming a property here is visible only inside
        ''' _RecebePgtoDiv. The matching ColumnNames constant is Public, so a rename there reaches
        ''' every caller that uses it.
        ''' </summary>
        Public Property NumMdr_Rpd() As UAUADODB.Field
            Get
                Return _NumMdr_Rpd
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' A second assignment replaces the stored Field without reading the old one. The
                ' previous reference is no longer held by this slot once the setter returns.
                _NumMdr_Rpd = value
            End Set
        End Property

    End Class

#End Region

End Class
