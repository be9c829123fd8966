' Declares part of the MustInherit entity _PropostaParcelaRecebida, which extends SqlClientEntity
' and can only be used through a derived class, together with two nested helpers built on one
' shared list of identifiers ending in _ppr. MyFields keeps one UAUADODB.Field slot per identifier
' and wraps the slots from _Num_ppr through _Status_ppr in read/write properties. ColumnNames
' publishes every identifier as a string constant whose value equals its own name. Both lists use
' the same names in the same order, so each slot has a matching constant, and code can name a slot
' without spelling the literal. Nothing here performs I/O or computes values; every slot holds
' Nothing until something assigns it.
Imports Talledex
Imports Talledex.UAU
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _PropostaParcelaRecebida
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "MyFields Class"

    Partial Private Class MyFields
        ''' <summary>
        ''' Dim at class level declares a Private field, so these slots are visible only to code
        ''' inside MyFields, its nested types and any other partial declaration of it. Each slot
        ''' starts as Nothing. The declaration order is the same as the constant order in
        ''' ColumnNames, ending on NumMdrPreferencial_ppr in both, so a column added to one list has
        ''' to be added to the other at the same position to keep them parallel.
        ''' </summary>
        Dim _Num_ppr As UAUADODB.Field
        Dim _User_ppr As UAUADODB.Field
        Dim _NumParcGer_ppr As UAUADODB.Field
        Dim _Tipo_ppr As UAUADODB.Field
        Dim _NumParc_ppr As UAUADODB.Field
        Dim _NumProp_ppr As UAUADODB.Field
        Dim _NumReceb_ppr As UAUADODB.Field
        Dim _Data_ppr As UAUADODB.Field
        Dim _PorcentVl_ppr As UAUADODB.Field
        Dim _Valor_ppr As UAUADODB.Field
        Dim _ValorConf_ppr As UAUADODB.Field
        Dim _VlCorrecao_ppr As UAUADODB.Field
        Dim _VlCorrecaoConf_ppr As UAUADODB.Field
        Dim _VlMulta_ppr As UAUADODB.Field
        Dim _VlMultaConf_ppr As UAUADODB.Field
        Dim _VlJurosParc_ppr As UAUADODB.Field
        Dim _VlJurosParcConf_ppr As UAUADODB.Field
        Dim _VlJuros_ppr As UAUADODB.Field
        Dim _VlJurosConf_ppr As UAUADODB.Field
        Dim _VlDesconto_ppr As UAUADODB.Field
        Dim _VlDescontoConf_ppr As UAUADODB.Field
        ''' <summary>
        ''' _VlAcresConf_ppr comes before _VlAcres_ppr, the reverse of the plain-then-Conf order
        ''' used by the other value pairs such as _Valor_ppr and _ValorConf_ppr. ColumnNames keeps
        ''' this same reversed order.
        ''' </summary>
        Dim _VlAcresConf_ppr As UAUADODB.Field
        Dim _VlAcres_ppr As UAUADODB.Field
        Dim _Status_ppr As UAUADODB.Field
        Dim _UserDesc_ppr As UAUADODB.Field
        Dim _EParte_ppr As UAUADODB.Field
        Dim _Cap_ppr As UAUADODB.Field
        Dim _ValorResiduo_ppr As UAUADODB.Field
        Dim _DtCalReaj_ppr As UAUADODB.Field
        Dim _VlrDescAdiant_ppr As UAUADODB.Field
        Dim _VlCorrecaoAtrConf_ppr As UAUADODB.Field
        Dim _VlCorrecaoAtr_ppr As UAUADODB.Field
        Dim _CapCorrecaoAtr_ppr As UAUADODB.Field
        Dim _CapJuros_ppr As UAUADODB.Field
        Dim _CapCorrecao_ppr As UAUADODB.Field
        Dim _CapMulta_ppr As UAUADODB.Field
        Dim _CapJurosAtr_ppr As UAUADODB.Field
        Dim _CapAcrescimo_ppr As UAUADODB.Field
        Dim _CapDesconto_ppr As UAUADODB.Field
        Dim _Anexos_ppr As UAUADODB.Field
        Dim _CapDescontoAntec_ppr As UAUADODB.Field
        Dim _VlJurosParcEmb_ppr As UAUADODB.Field
        Dim _VlJurosParcEmbConf_ppr As UAUADODB.Field
        Dim _VlCorrecaoEmb_ppr As UAUADODB.Field
        Dim _VlCorrecaoEmbConf_ppr As UAUADODB.Field
        Dim _CapTaxaBol_ppr As UAUADODB.Field
        Dim _VlTaxaBol_ppr As UAUADODB.Field
        Dim _VlTaxaBolConf_ppr As UAUADODB.Field
        Dim _ValDescontoCusta_ppr As UAUADODB.Field
        Dim _ValDescontoCustaConf_ppr As UAUADODB.Field
        Dim _CapDescontoCusta_ppr As UAUADODB.Field
        Dim _ValDescontoImposto_ppr As UAUADODB.Field
        Dim _ValDescontoImpostoConf_ppr As UAUADODB.Field
        Dim _DataCad_ppr As UAUADODB.Field
        Dim _CapRepasse_ppr As UAUADODB.Field
        Dim _NumeroBanco_ppr As UAUADODB.Field
        Dim _ContaBanco_ppr As UAUADODB.Field
        Dim _TipoSeguro_ppr As UAUADODB.Field
        Dim _ValorPrincipalPrice_ppr As UAUADODB.Field
        Dim _ValorJurosPrice_ppr As UAUADODB.Field
        Dim _CobrarJurosProRataPrimeiroMes_ppr As UAUADODB.Field
        Dim _CapDescontoCondicional_ppr As UAUADODB.Field
        Dim _ValDescontoCondicional_ppr As UAUADODB.Field
        Dim _ValDescontoCondicionalConf_ppr As UAUADODB.Field
        Dim _NumMdrPreferencial_ppr As UAUADODB.Field

        ''' <summary>
        ''' Each property passes straight through to its backing slot with no checks. The getter
        ''' returns Nothing when the slot was never set, and the setter accepts Nothing and replaces
        ''' whatever Field was held before. The properties are Public, but MyFields itself is
        ''' Private, so in practice they can only be reached from code inside
        ''' _PropostaParcelaRecebida. Derived classes and outside callers cannot name MyFields at
        ''' all.
        ''' </summary>
        Public Property Num_ppr As UAUADODB.Field
            Get
                Return _Num_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Num_ppr = value
            End Set
        End Property
        Public Property User_ppr As UAUADODB.Field
            Get
                Return _User_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _User_ppr = value
            End Set
        End Property
        Public Property NumParcGer_ppr As UAUADODB.Field
            Get
                Return _NumParcGer_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumParcGer_ppr = value
            End Set
        End Property
        Public Property Tipo_ppr As UAUADODB.Field
            Get
                Return _Tipo_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Tipo_ppr = value
            End Set
        End Property
        Public Property NumParc_ppr As UAUADODB.Field
            Get
                Return _NumParc_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumParc_ppr = value
            End Set
        End Property
        Public Property NumProp_ppr As UAUADODB.Field
            Get
                Return _NumProp_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumProp_ppr = value
            End Set
        End Property
        Public Property NumReceb_ppr As UAUADODB.Field
            Get
                Return _NumReceb_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumReceb_ppr = value
            End Set
        End Property
        Public Property Data_ppr As UAUADODB.Field
            Get
                Return _Data_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Data_ppr = value
            End Set
        End Property
        Public Property PorcentVl_ppr As UAUADODB.Field
            Get
                Return _PorcentVl_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PorcentVl_ppr = value
            End Set
        End Property
        Public Property Valor_ppr As UAUADODB.Field
            Get
                Return _Valor_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Valor_ppr = value
            End Set
        End Property
        ''' <summary>
        ''' Each ...Conf property, such as ValorConf_ppr, is backed by its own slot, separate from
        ''' the one behind the plain property, Valor_ppr here. Setting one of them never changes the
        ''' other, so keeping the pair consistent is up to the caller.
        ''' </summary>
        Public Property ValorConf_ppr As UAUADODB.Field
            Get
                Return _ValorConf_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorConf_ppr = value
            End Set
        End Property
        Public Property VlCorrecao_ppr As UAUADODB.Field
            Get
                Return _VlCorrecao_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlCorrecao_ppr = value
            End Set
        End Property
        Public Property VlCorrecaoConf_ppr As UAUADODB.Field
            Get
                Return _VlCorrecaoConf_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlCorrecaoConf_ppr = value
            End Set
        End Property
        Public Property VlMulta_ppr As UAUADODB.Field
            Get
                Return _VlMulta_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlMulta_ppr = value
            End Set
        End Property
        Public Property VlMultaConf_ppr As UAUADODB.Field
            Get
                Return _VlMultaConf_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlMultaConf_ppr = value
            End Set
        End Property
        Public Property VlJurosParc_ppr As UAUADODB.Field
            Get
                Return _VlJurosParc_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlJurosParc_ppr = value
            End Set
        End Property
        Public Property VlJurosParcConf_ppr As UAUADODB.Field
            Get
                Return _VlJurosParcConf_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlJurosParcConf_ppr = value
            End Set
        End Property
        Public Property VlJuros_ppr As UAUADODB.Field
            Get
                Return _VlJuros_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlJuros_ppr = value
            End Set
        End Property
        Public Property VlJurosConf_ppr As UAUADODB.Field
            Get
                Return _VlJurosConf_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlJurosConf_ppr = value
            End Set
        End Property
        Public Property VlDesconto_ppr As UAUADODB.Field
            Get
                Return _VlDesconto_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlDesconto_ppr = value
            End Set
        End Property
        Public Property VlDescontoConf_ppr As UAUADODB.Field
            Get
                Return _VlDescontoConf_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlDescontoConf_ppr = value
            End Set
        End Property
        ''' <summary>
        ''' VlAcresConf_ppr is declared before VlAcres_ppr here as well, matching the slot order
        ''' above. The two properties are still independent, so their order has no effect on
        ''' behaviour.
        ''' </summary>
        Public Property VlAcresConf_ppr As UAUADODB.Field
            Get
                Return _VlAcresConf_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlAcresConf_ppr = value
            End Set
        End Property
        Public Property VlAcres_ppr As UAUADODB.Field
            Get
                Return _VlAcres_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VlAcres_ppr = value
            End Set
        End Property
        ''' <summary>
        ''' Status_ppr closes the property list. That list follows the slot order from _Num_ppr
        ''' through _Status_ppr without gaps. A property added for a later slot, such as
        ''' _UserDesc_ppr, would follow the same pass-through pattern.
        ''' </summary>
        Public Property Status_ppr As UAUADODB.Field
            Get
                Return _Status_ppr
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Status_ppr = value
            End Set
        End Property
    End Class

#End Region

#Region "PropostaParcelaRecebidaColumnNames Class"

    Partial Public Class PropostaParcelaRecebidaColumnNames

    End Class

#End Region

#Region "ColumnNames Class"

    ''' <summary>
    ''' ComVisible(False) keeps this class out of COM type-library export and hides it from COM
    ''' clients, even when the assembly is COM-visible; .NET callers are unaffected. Its members are
    ''' Public Const, so the compiler copies each string into every caller's compiled code. Changing
    ''' a value therefore takes effect in another assembly only after that assembly is rebuilt.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

#Region "Variables"
        ''' <summary>
        ''' Every constant's value is its own identifier. For example, ColumnNames.Data_ppr is
        ''' "Data_ppr", which is also the name of the MyFields property and, with a leading
        ''' underscore, of its slot. A rename has to change the identifier and the string together;
        ''' otherwise the constant and the member it matches stop naming the same thing.
        ''' </summary>
        Public Const Num_ppr As String = "Num_ppr"
        Public Const User_ppr As String = "User_ppr"
        Public Const NumParcGer_ppr As String = "NumParcGer_ppr"
        Public Const Tipo_ppr As String = "Tipo_ppr"
        Public Const NumParc_ppr As String = "NumParc_ppr"
        Public Const NumProp_ppr As String = "NumProp_ppr"
        Public Const NumReceb_ppr As String = "NumReceb_ppr"
        Public Const Data_ppr As String = "Data_ppr"
        Public Const PorcentVl_ppr As String = "PorcentVl_ppr"
        Public Const Valor_ppr As String = "Valor_ppr"
        Public Const ValorConf_ppr As String = "ValorConf_ppr"
        Public Const VlCorrecao_ppr As String = "VlCorrecao_ppr"
        Public Const VlCorrecaoConf_ppr As String = "VlCorrecaoConf_ppr"
        Public Const VlMulta_ppr As String = "VlMulta_ppr"
        Public Const VlMultaConf_ppr As String = "VlMultaConf_ppr"
        Public Const VlJurosParc_ppr As String = "VlJurosParc_ppr"
        Public Const VlJurosParcConf_ppr As String = "VlJurosParcConf_ppr"
        Public Const VlJuros_ppr As String = "VlJuros_ppr"
        Public Const VlJurosConf_ppr As String = "VlJurosConf_ppr"
        Public Const VlDesconto_ppr As String = "VlDesconto_ppr"
        Public Const VlDescontoConf_ppr As String = "VlDescontoConf_ppr"
        Public Const VlAcresConf_ppr As String = "VlAcresConf_ppr"
        Public Const VlAcres_ppr As String = "VlAcres_ppr"
        ''' <summary>
        ''' The constants continue past Status_ppr with UserDesc_ppr and the rest. They cover every
        ''' MyFields slot, not only the ones that have a property, so any slot can be named through
        ''' this class.
        ''' </summary>
        Public Const Status_ppr As String = "Status_ppr"
        Public Const UserDesc_ppr As String = "UserDesc_ppr"
        Public Const EParte_ppr As String = "EParte_ppr"
        Public Const Cap_ppr As String = "Cap_ppr"
        Public Const ValorResiduo_ppr As String = "ValorResiduo_ppr"
        Public Const DtCalReaj_ppr As String = "DtCalReaj_ppr"
        Public Const VlrDescAdiant_ppr As String = "VlrDescAdiant_ppr"
        Public Const VlCorrecaoAtrConf_ppr As String = "VlCorrecaoAtrConf_ppr"
        Public Const VlCorrecaoAtr_ppr As String = "VlCorrecaoAtr_ppr"
        Public Const CapCorrecaoAtr_ppr As String = "CapCorrecaoAtr_ppr"
        Public Const CapJuros_ppr As String = "CapJuros_ppr"
        Public Const CapCorrecao_ppr As String = "CapCorrecao_ppr"
        Public Const CapMulta_ppr As String = "CapMulta_ppr"
        Public Const CapJurosAtr_ppr As String = "CapJurosAtr_ppr"
        Public Const CapAcrescimo_ppr As String = "CapAcrescimo_ppr"
        Public Const CapDesconto_ppr As String = "CapDesconto_ppr"
        Public Const Anexos_ppr As String = "Anexos_ppr"
        Public Const CapDescontoAntec_ppr As String = "CapDescontoAntec_ppr"
        Public Const VlJurosParcEmb_ppr As String = "VlJurosParcEmb_ppr"
        Public Const VlJurosParcEmbConf_ppr As String = "VlJurosParcEmbConf_ppr"
        Public Const VlCorrecaoEmb_ppr As String = "VlCorrecaoEmb_ppr"
        Public Const VlCorrecaoEmbConf_ppr As String = "VlCorrecaoEmbConf_ppr"
        Public Const CapTaxaBol_ppr As String = "CapTaxaBol_ppr"
        Public Const VlTaxaBol_ppr As String = "VlTaxaBol_ppr"
        Public Const VlTaxaBolConf_ppr As String = "VlTaxaBolConf_ppr"
        ''' <summary>
        ''' The ValDesconto... names start with Val rather than the Vl used by earlier value
        ''' columns. The strings reproduce the identifiers exactly, so code that builds a name from
        ''' a pattern cannot assume one prefix for every value column.
        ''' </summary>
        Public Const ValDescontoCusta_ppr As String = "ValDescontoCusta_ppr"
        Public Const ValDescontoCustaConf_ppr As String = "ValDescontoCustaConf_ppr"
        Public Const CapDescontoCusta_ppr As String = "CapDescontoCusta_ppr"
        Public Const ValDescontoImposto_ppr As String = "ValDescontoImposto_ppr"
        Public Const ValDescontoImpostoConf_ppr As String = "ValDescontoImpostoConf_ppr"
        Public Const DataCad_ppr As String = "DataCad_ppr"
        Public Const CapRepasse_ppr As String = "CapRepasse_ppr"
        Public Const NumeroBanco_ppr As String = "NumeroBanco_ppr"
        Public Const ContaBanco_ppr As String = "ContaBanco_ppr"
        Public Const TipoSeguro_ppr As String = "TipoSeguro_ppr"
        Public Const ValorPrincipalPrice_ppr As String = "ValorPrincipalPrice_ppr"
        Public Const ValorJurosPrice_ppr As String = "ValorJurosPrice_ppr"
        Public Const CobrarJurosProRataPrimeiroMes_ppr As String = "CobrarJurosProRataPrimeiroMes_ppr"
        Public Const CapDescontoCondicional_ppr As String = "CapDescontoCondicional_ppr"
        Public Const ValDescontoCondicional_ppr As String = "ValDescontoCondicional_ppr"
        Public Const ValDescontoCondicionalConf_ppr As String = "ValDescontoCondicionalConf_ppr"
        ''' <summary>
        ''' NumMdrPreferencial_ppr is last both here and in the MyFields slot list. The two lists
        ''' therefore hold the same identifiers from first to last.
        ''' </summary>
        Public Const NumMdrPreferencial_ppr As String = "NumMdrPreferencial_ppr"
#End Region ' Variables
    End Class

#End Region

End Class
