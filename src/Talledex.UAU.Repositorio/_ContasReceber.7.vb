' Defines the column names of the abstract entity _ContasReceber, which builds on SqlClientEntity,
' and keeps one UAUADODB.Field slot per column. ColumnNames gives 68 string constants whose values
' match their identifiers, so callers can pass a compiler-checked name instead of a literal. The
' private MyFields class holds one field per column, in the same order as the constants, and
' exposes them through get/set properties. Nothing here reads or writes row data. A slot holds a
' Field only after some caller assigns the matching property, and a read returns whatever was last
' assigned.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ContasReceber
    Inherits SqlClientEntity

    ''' <summary>
    ''' ComVisible(False) keeps this nested class out of COM exposure. Its members are Const, so
    ''' Visual Basic inlines each string into every caller at compile time. An assembly already
    ''' built against an old value keeps that value until it is recompiled.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' Every constant in this class holds a string spelled exactly like its own identifier; for
        ''' example, ColumnNames.NumParc_Prc equals "NumParc_Prc". Renaming the identifier alone
        ''' leaves the string, and so the column it names, unchanged. The identifier and the literal
        ''' have to be edited together.
        ''' </summary>
        Public Const NumParc_Prc As String = "NumParc_Prc"
        Public Const Tipo_Prc As String = "Tipo_Prc"
        Public Const NumParcGer_Prc As String = "NumParcGer_Prc"
        ''' <summary>
        ''' The suffix casing is not uniform. Empresa_prc and NumVend_prc end in lowercase _prc,
        ''' while their neighbours end in _Prc. Each string keeps the casing written here, so any
        ''' case-sensitive match against these values must use these exact spellings.
        ''' </summary>
        Public Const Empresa_prc As String = "Empresa_prc"
        Public Const Obra_Prc As String = "Obra_Prc"
        Public Const NumVend_prc As String = "NumVend_prc"
        Public Const Data_Prc As String = "Data_Prc"
        Public Const Valor_Prc As String = "Valor_Prc"
        Public Const Status_Prc As String = "Status_Prc"
        Public Const EmBanco_Prc As String = "EmBanco_Prc"
        Public Const Origem_Prc As String = "Origem_Prc"
        Public Const Cliente_Prc As String = "Cliente_Prc"
        Public Const DataPror_Prc As String = "DataPror_Prc"
        Public Const JurosParc_Prc As String = "JurosParc_Prc"
        Public Const ComoParc_Prc As String = "ComoParc_Prc"
        Public Const IdxReaj_Prc As String = "IdxReaj_Prc"
        Public Const AmortParc_Prc As String = "AmortParc_Prc"
        Public Const BegEndParc_Prc As String = "BegEndParc_Prc"
        Public Const DtIdxParc_Prc As String = "DtIdxParc_Prc"
        Public Const DtJurParc_Prc As String = "DtJurParc_Prc"
        ''' <summary>
        ''' Cap_Prc is the bare name. The Cap-prefixed constants that follow, from
        ''' CapCorrecaoAtr_Prc to CapDesconto_Prc, are separate constants with their own fields in
        ''' MyFields, not variants of this one.
        ''' </summary>
        Public Const Cap_Prc As String = "Cap_Prc"
        Public Const TotParc_Prc As String = "TotParc_Prc"
        Public Const DtParc_Prc As String = "DtParc_Prc"
        Public Const ValorResiduo_Prc As String = "ValorResiduo_Prc"
        Public Const GrupoIdx_Prc As String = "GrupoIdx_Prc"
        Public Const GrupoParc_Prc As String = "GrupoParc_Prc"
        ''' <summary>
        ''' StatusCbr_Prc and Status_Prc are distinct strings of the same type. Passing one where
        ''' the other was meant still compiles, so the choice has to be checked by reading the call
        ''' site.
        ''' </summary>
        Public Const StatusCbr_Prc As String = "StatusCbr_Prc"
        Public Const CapCorrecaoAtr_Prc As String = "CapCorrecaoAtr_Prc"
        Public Const CapJuros_Prc As String = "CapJuros_Prc"
        Public Const CapCorrecao_Prc As String = "CapCorrecao_Prc"
        Public Const CapMulta_Prc As String = "CapMulta_Prc"
        Public Const CapJurosAtr_Prc As String = "CapJurosAtr_Prc"
        Public Const CapAcrescimo_Prc As String = "CapAcrescimo_Prc"
        Public Const CapDesconto_Prc As String = "CapDesconto_Prc"
        Public Const Anexos_Prc As String = "Anexos_Prc"
        Public Const CapDescontoAntec_Prc As String = "CapDescontoAntec_Prc"
        ''' <summary>
        ''' From here to the end, most constants use the lowercase _prc suffix. Only DataCad_Prc,
        ''' DtJurosComJuros_Prc, Obs_Prc and CapRepasse_Prc go back to _Prc, which breaks the
        ''' pattern found in the first part of the class.
        ''' </summary>
        Public Const CapTaxaBol_prc As String = "CapTaxaBol_prc"
        Public Const ValorTaxaBol_prc As String = "ValorTaxaBol_prc"
        Public Const NumCtp_prc As String = "NumCtp_prc"
        Public Const OrigemCusta_prc As String = "OrigemCusta_prc"
        Public Const CobrarMulta_prc As String = "CobrarMulta_prc"
        Public Const CobrarJurosAtr_prc As String = "CobrarJurosAtr_prc"
        Public Const CobrarTxAdm_prc As String = "CobrarTxAdm_prc"
        Public Const CobrarImposto_prc As String = "CobrarImposto_prc"
        Public Const CobrarCorrecao_prc As String = "CobrarCorrecao_prc"
        Public Const CobrarCPMF_prc As String = "CobrarCPMF_prc"
        Public Const RepassarLocador_prc As String = "RepassarLocador_prc"
        Public Const ValDescontoCusta_prc As String = "ValDescontoCusta_prc"
        Public Const CapDescontoCusta_prc As String = "CapDescontoCusta_prc"
        Public Const ValDescontoImposto_prc As String = "ValDescontoImposto_prc"
        ''' <summary>
        ''' TotParcGrupo_prc and TotParc_Prc share the TotParc stem but are different strings and
        ''' map to different slots in MyFields.
        ''' </summary>
        Public Const TotParcGrupo_prc As String = "TotParcGrupo_prc"
        Public Const DataCad_Prc As String = "DataCad_Prc"
        Public Const DtJurosComJuros_Prc As String = "DtJurosComJuros_Prc"
        Public Const Obs_Prc As String = "Obs_Prc"
        Public Const DataIniPeriodoAluguel_prc As String = "DataIniPeriodoAluguel_prc"
        Public Const CapRepasse_Prc As String = "CapRepasse_Prc"
        Public Const NumeroBanco_prc As String = "NumeroBanco_prc"
        Public Const ContaBanco_prc As String = "ContaBanco_prc"
        Public Const NumPcb_prc As String = "NumPcb_prc"
        Public Const DataSegJuros_prc As String = "DataSegJuros_prc"
        Public Const PorcSegJuros_prc As String = "PorcSegJuros_prc"
        Public Const CarenciaAtraso_prc As String = "CarenciaAtraso_prc"
        Public Const CarenciaAtrasoCorrecao_prc As String = "CarenciaAtrasoCorrecao_prc"
        Public Const CobrarJurosProRata_prc As String = "CobrarJurosProRata_prc"
        Public Const TipoSeguro_prc As String = "TipoSeguro_prc"
        ''' <summary>
        ''' "CobrarJurosProRata_prc" is not a prefix of this name, because of the suffix, but
        ''' "CobrarJurosProRata" is. A prefix match on that stem selects both this constant and
        ''' CobrarJurosProRata_prc. In the same way, "CapDesconto" selects CapDesconto_Prc,
        ''' CapDescontoAntec_Prc, CapDescontoCusta_prc and CapDescontoCondicional_prc.
        ''' </summary>
        Public Const CobrarJurosProRataPrimeiroMes_prc As String = "CobrarJurosProRataPrimeiroMes_prc"
        Public Const CapDescontoCondicional_prc As String = "CapDescontoCondicional_prc"
        ''' <summary>
        ''' This is the last of the 68 constants. The fields in MyFields follow the same order and
        ''' end with _NumMdrPreferencial_prc, so a constant and its field sit at the same position
        ''' in both lists.
        ''' </summary>
        Public Const NumMdrPreferencial_prc As String = "NumMdrPreferencial_prc"
    End Class

    Partial Private Class MyFields

        ''' <summary>
        ''' MyFields is private to _ContasReceber and declared Partial, so only code inside the
        ''' entity can use it. Each field is a slot for one column's UAUADODB.Field, named with an
        ''' underscore plus the matching ColumnNames identifier. None is initialised here, so each
        ''' starts at the default of its type until its setter runs.
        ''' </summary>
        Private _NumParc_Prc As UAUADODB.Field
        Private _Tipo_Prc As UAUADODB.Field
        Private _NumParcGer_Prc As UAUADODB.Field
        Private _Empresa_prc As UAUADODB.Field
        Private _Obra_Prc As UAUADODB.Field
        Private _NumVend_prc As UAUADODB.Field
        Private _Data_Prc As UAUADODB.Field
        Private _Valor_Prc As UAUADODB.Field
        Private _Status_Prc As UAUADODB.Field
        Private _EmBanco_Prc As UAUADODB.Field
        Private _Origem_Prc As UAUADODB.Field
        Private _Cliente_Prc As UAUADODB.Field
        Private _DataPror_Prc As UAUADODB.Field
        Private _JurosParc_Prc As UAUADODB.Field
        Private _ComoParc_Prc As UAUADODB.Field
        Private _IdxReaj_Prc As UAUADODB.Field
        Private _AmortParc_Prc As UAUADODB.Field
        Private _BegEndParc_Prc As UAUADODB.Field
        Private _DtIdxParc_Prc As UAUADODB.Field
        Private _DtJurParc_Prc As UAUADODB.Field
        Private _Cap_Prc As UAUADODB.Field
        Private _TotParc_Prc As UAUADODB.Field
        Private _DtParc_Prc As UAUADODB.Field
        Private _ValorResiduo_Prc As UAUADODB.Field
        Private _GrupoIdx_Prc As UAUADODB.Field
        Private _GrupoParc_Prc As UAUADODB.Field
        Private _StatusCbr_Prc As UAUADODB.Field
        Private _CapCorrecaoAtr_Prc As UAUADODB.Field
        Private _CapJuros_Prc As UAUADODB.Field
        Private _CapCorrecao_Prc As UAUADODB.Field
        Private _CapMulta_Prc As UAUADODB.Field
        Private _CapJurosAtr_Prc As UAUADODB.Field
        Private _CapAcrescimo_Prc As UAUADODB.Field
        Private _CapDesconto_Prc As UAUADODB.Field
        Private _Anexos_Prc As UAUADODB.Field
        Private _CapDescontoAntec_Prc As UAUADODB.Field
        Private _CapTaxaBol_prc As UAUADODB.Field
        Private _ValorTaxaBol_prc As UAUADODB.Field
        Private _NumCtp_prc As UAUADODB.Field
        Private _OrigemCusta_prc As UAUADODB.Field
        Private _CobrarMulta_prc As UAUADODB.Field
        Private _CobrarJurosAtr_prc As UAUADODB.Field
        Private _CobrarTxAdm_prc As UAUADODB.Field
        Private _CobrarImposto_prc As UAUADODB.Field
        Private _CobrarCorrecao_prc As UAUADODB.Field
        Private _CobrarCPMF_prc As UAUADODB.Field
        Private _RepassarLocador_prc As UAUADODB.Field
        Private _ValDescontoCusta_prc As UAUADODB.Field
        Private _CapDescontoCusta_prc As UAUADODB.Field
        Private _ValDescontoImposto_prc As UAUADODB.Field
        Private _TotParcGrupo_prc As UAUADODB.Field
        Private _DataCad_Prc As UAUADODB.Field
        Private _DtJurosComJuros_Prc As UAUADODB.Field
        Private _Obs_Prc As UAUADODB.Field
        Private _DataIniPeriodoAluguel_prc As UAUADODB.Field
        Private _CapRepasse_Prc As UAUADODB.Field
        Private _NumeroBanco_prc As UAUADODB.Field
        Private _ContaBanco_prc As UAUADODB.Field
        Private _NumPcb_prc As UAUADODB.Field
        Private _DataSegJuros_prc As UAUADODB.Field
        Private _PorcSegJuros_prc As UAUADODB.Field
        Private _CarenciaAtraso_prc As UAUADODB.Field
        Private _CarenciaAtrasoCorrecao_prc As UAUADODB.Field
        Private _CobrarJurosProRata_prc As UAUADODB.Field
        Private _TipoSeguro_prc As UAUADODB.Field
        Private _CobrarJurosProRataPrimeiroMes_prc As UAUADODB.Field
        Private _CapDescontoCondicional_prc As UAUADODB.Field
        ''' <summary>
        ''' This is the last slot. Its identifier mirrors ColumnNames.NumMdrPreferencial_prc, which
        ''' keeps the one-to-one pairing of constants and fields across both lists.
        ''' </summary>
        Private _NumMdrPreferencial_prc As UAUADODB.Field

        ''' <summary>
        ''' Each property below is a pass-through: the getter returns the backing field and the
        ''' setter stores its argument as given. No code here ties the stored Field to the column in
        ''' the property's name. Which Field ends up in NumParc_Prc is decided entirely by the code
        ''' that fills the slots.
        ''' </summary>
        Public Property NumParc_Prc() As UAUADODB.Field
            Get
                ' Reading before any assignment gives the default of UAUADODB.Field. After
                ' NumParc_Prc = f, the read gives f back.
                Return _NumParc_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' A second assignment replaces the first, so only the latest Field per column is
                ' kept. Assigning Nothing is accepted and stored without complaint.
                _NumParc_Prc = value
            End Set
        End Property

        Public Property Tipo_Prc() As UAUADODB.Field
            Get
                Return _Tipo_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Tipo_Prc = value
            End Set
        End Property

        ''' <summary>
        ''' NumParcGer_Prc and NumParc_Prc have separate backing fields. Setting one leaves the
        ''' other exactly as it was.
        ''' </summary>
        Public Property NumParcGer_Prc() As UAUADODB.Field
            Get
                Return _NumParcGer_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumParcGer_Prc = value
            End Set
        End Property

        Public Property Empresa_prc() As UAUADODB.Field
            Get
                Return _Empresa_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Empresa_prc = value
            End Set
        End Property

        Public Property Obra_Prc() As UAUADODB.Field
            Get
                Return _Obra_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Obra_Prc = value
            End Set
        End Property

        Public Property NumVend_prc() As UAUADODB.Field
            Get
                Return _NumVend_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumVend_prc = value
            End Set
        End Property

        ''' <summary>
        ''' Data_Prc is one of several date-like names (DataPror_Prc, DtParc_Prc, DataCad_Prc and
        ''' others). Each has its own slot, and no property copies its value into another.
        ''' </summary>
        Public Property Data_Prc() As UAUADODB.Field
            Get
                Return _Data_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Data_Prc = value
            End Set
        End Property

        ''' <summary>
        ''' The property's type is UAUADODB.Field, not a number. A caller reaches the column's
        ''' content through the returned Field, not from this property directly.
        ''' </summary>
        Public Property Valor_Prc() As UAUADODB.Field
            Get
                Return _Valor_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Valor_Prc = value
            End Set
        End Property

        Public Property Status_Prc() As UAUADODB.Field
            Get
                Return _Status_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Status_Prc = value
            End Set
        End Property

        Public Property EmBanco_Prc() As UAUADODB.Field
            Get
                Return _EmBanco_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _EmBanco_Prc = value
            End Set
        End Property

        Public Property Origem_Prc() As UAUADODB.Field
            Get
                Return _Origem_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Origem_Prc = value
            End Set
        End Property

        Public Property Cliente_Prc() As UAUADODB.Field
            Get
                Return _Cliente_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Cliente_Prc = value
            End Set
        End Property

        Public Property DataPror_Prc() As UAUADODB.Field
            Get
                Return _DataPror_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataPror_Prc = value
            End Set
        End Property

        Public Property JurosParc_Prc() As UAUADODB.Field
            Get
                Return _JurosParc_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _JurosParc_Prc = value
            End Set
        End Property

        Public Property ComoParc_Prc() As UAUADODB.Field
            Get
                Return _ComoParc_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ComoParc_Prc = value
            End Set
        End Property

        Public Property IdxReaj_Prc() As UAUADODB.Field
            Get
                Return _IdxReaj_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _IdxReaj_Prc = value
            End Set
        End Property

        Public Property AmortParc_Prc() As UAUADODB.Field
            Get
                Return _AmortParc_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _AmortParc_Prc = value
            End Set
        End Property

        Public Property BegEndParc_Prc() As UAUADODB.Field
            Get
                Return _BegEndParc_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _BegEndParc_Prc = value
            End Set
        End Property

        Public Property DtIdxParc_Prc() As UAUADODB.Field
            Get
                Return _DtIdxParc_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DtIdxParc_Prc = value
            End Set
        End Property

        Public Property DtJurParc_Prc() As UAUADODB.Field
            Get
                Return _DtJurParc_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DtJurParc_Prc = value
            End Set
        End Property

        ''' <summary>
        ''' Setting Cap_Prc touches only _Cap_Prc. The Cap-prefixed properties further down, from
        ''' CapCorrecaoAtr_Prc onward, are not updated along with it.
        ''' </summary>
        Public Property Cap_Prc() As UAUADODB.Field
            Get
                Return _Cap_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Cap_Prc = value
            End Set
        End Property

        Public Property TotParc_Prc() As UAUADODB.Field
            Get
                Return _TotParc_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TotParc_Prc = value
            End Set
        End Property

        Public Property DtParc_Prc() As UAUADODB.Field
            Get
                Return _DtParc_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DtParc_Prc = value
            End Set
        End Property

        Public Property ValorResiduo_Prc() As UAUADODB.Field
            Get
                Return _ValorResiduo_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorResiduo_Prc = value
            End Set
        End Property

        Public Property GrupoIdx_Prc() As UAUADODB.Field
            Get
                Return _GrupoIdx_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _GrupoIdx_Prc = value
            End Set
        End Property

        Public Property GrupoParc_Prc() As UAUADODB.Field
            Get
                Return _GrupoParc_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _GrupoParc_Prc = value
            End Set
        End Property

        ''' <summary>
        ''' No property here reads or writes another, so the slots can be filled in any order and
        ''' the end state is the same. For example, setting StatusCbr_Prc before Status_Prc or after
        ''' it gives identical results.
        ''' </summary>
        Public Property StatusCbr_Prc() As UAUADODB.Field
            Get
                Return _StatusCbr_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _StatusCbr_Prc = value
            End Set
        End Property

        Public Property CapCorrecaoAtr_Prc() As UAUADODB.Field
            Get
                Return _CapCorrecaoAtr_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapCorrecaoAtr_Prc = value
            End Set
        End Property

        Public Property CapJuros_Prc() As UAUADODB.Field
            Get
                Return _CapJuros_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapJuros_Prc = value
            End Set
        End Property

        Public Property CapCorrecao_Prc() As UAUADODB.Field
            Get
                Return _CapCorrecao_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapCorrecao_Prc = value
            End Set
        End Property

        Public Property CapMulta_Prc() As UAUADODB.Field
            Get
                Return _CapMulta_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapMulta_Prc = value
            End Set
        End Property

        Public Property CapJurosAtr_Prc() As UAUADODB.Field
            Get
                Return _CapJurosAtr_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapJurosAtr_Prc = value
            End Set
        End Property

        Public Property CapAcrescimo_Prc() As UAUADODB.Field
            Get
                Return _CapAcrescimo_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapAcrescimo_Prc = value
            End Set
        End Property

        Public Property CapDesconto_Prc() As UAUADODB.Field
            Get
                Return _CapDesconto_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapDesconto_Prc = value
            End Set
        End Property

        Public Property Anexos_Prc() As UAUADODB.Field
            Get
                Return _Anexos_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Anexos_Prc = value
            End Set
        End Property

        Public Property CapDescontoAntec_Prc() As UAUADODB.Field
            Get
                Return _CapDescontoAntec_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapDescontoAntec_Prc = value
            End Set
        End Property

        ''' <summary>
        ''' This accessor and most after it use the lowercase _prc spelling, matching ColumnNames
        ''' character for character. Each property name therefore equals the string value of its
        ''' column constant.
        ''' </summary>
        Public Property CapTaxaBol_prc() As UAUADODB.Field
            Get
                Return _CapTaxaBol_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapTaxaBol_prc = value
            End Set
        End Property

        Public Property ValorTaxaBol_prc() As UAUADODB.Field
            Get
                Return _ValorTaxaBol_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorTaxaBol_prc = value
            End Set
        End Property

        Public Property NumCtp_prc() As UAUADODB.Field
            Get
                Return _NumCtp_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumCtp_prc = value
            End Set
        End Property

        Public Property OrigemCusta_prc() As UAUADODB.Field
            Get
                Return _OrigemCusta_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _OrigemCusta_prc = value
            End Set
        End Property

        ''' <summary>
        ''' CobrarMulta_prc through CobrarCPMF_prc are six adjacent, independent slots. Setting any
        ''' one of them changes only its own backing field.
        ''' </summary>
        Public Property CobrarMulta_prc() As UAUADODB.Field
            Get
                Return _CobrarMulta_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CobrarMulta_prc = value
            End Set
        End Property

        Public Property CobrarJurosAtr_prc() As UAUADODB.Field
            Get
                Return _CobrarJurosAtr_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CobrarJurosAtr_prc = value
            End Set
        End Property

        Public Property CobrarTxAdm_prc() As UAUADODB.Field
            Get
                Return _CobrarTxAdm_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CobrarTxAdm_prc = value
            End Set
        End Property

        Public Property CobrarImposto_prc() As UAUADODB.Field
            Get
                Return _CobrarImposto_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CobrarImposto_prc = value
            End Set
        End Property

        Public Property CobrarCorrecao_prc() As UAUADODB.Field
            Get
                Return _CobrarCorrecao_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CobrarCorrecao_prc = value
            End Set
        End Property

        Public Property CobrarCPMF_prc() As UAUADODB.Field
            Get
                Return _CobrarCPMF_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CobrarCPMF_prc = value
            End Set
        End Property

        Public Property RepassarLocador_prc() As UAUADODB.Field
            Get
                Return _RepassarLocador_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _RepassarLocador_prc = value
            End Set
        End Property

        Public Property ValDescontoCusta_prc() As UAUADODB.Field
            Get
                Return _ValDescontoCusta_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDescontoCusta_prc = value
            End Set
        End Property

        Public Property CapDescontoCusta_prc() As UAUADODB.Field
            Get
                Return _CapDescontoCusta_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapDescontoCusta_prc = value
            End Set
        End Property

        Public Property ValDescontoImposto_prc() As UAUADODB.Field
            Get
                Return _ValDescontoImposto_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDescontoImposto_prc = value
            End Set
        End Property

        ''' <summary>
        ''' TotParcGrupo_prc stores its Field apart from TotParc_Prc. Filling only one of them
        ''' leaves the other at its default or at its last assigned value.
        ''' </summary>
        Public Property TotParcGrupo_prc() As UAUADODB.Field
            Get
                Return _TotParcGrupo_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TotParcGrupo_prc = value
            End Set
        End Property

        Public Property DataCad_Prc() As UAUADODB.Field
            Get
                Return _DataCad_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataCad_Prc = value
            End Set
        End Property

        Public Property DtJurosComJuros_Prc() As UAUADODB.Field
            Get
                Return _DtJurosComJuros_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DtJurosComJuros_Prc = value
            End Set
        End Property

        Public Property Obs_Prc() As UAUADODB.Field
            Get
                Return _Obs_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Obs_Prc = value
            End Set
        End Property

        ''' <summary>
        ''' DataIniPeriodoAluguel_prc keeps the lowercase suffix even though its neighbours Obs_Prc
        ''' and CapRepasse_Prc use _Prc. The property name follows the ColumnNames spelling exactly.
        ''' </summary>
        Public Property DataIniPeriodoAluguel_prc() As UAUADODB.Field
            Get
                Return _DataIniPeriodoAluguel_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataIniPeriodoAluguel_prc = value
            End Set
        End Property

        Public Property CapRepasse_Prc() As UAUADODB.Field
            Get
                Return _CapRepasse_Prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapRepasse_Prc = value
            End Set
        End Property

        Public Property NumeroBanco_prc() As UAUADODB.Field
            Get
                Return _NumeroBanco_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumeroBanco_prc = value
            End Set
        End Property

        Public Property ContaBanco_prc() As UAUADODB.Field
            Get
                Return _ContaBanco_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ContaBanco_prc = value
            End Set
        End Property

        Public Property NumPcb_prc() As UAUADODB.Field
            Get
                Return _NumPcb_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumPcb_prc = value
            End Set
        End Property

        Public Property DataSegJuros_prc() As UAUADODB.Field
            Get
                Return _DataSegJuros_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataSegJuros_prc = value
            End Set
        End Property

        ''' <summary>
        ''' PorcSegJuros_prc and DataSegJuros_prc sit next to each other but are separate slots.
        ''' Assigning one gives the other no value.
        ''' </summary>
        Public Property PorcSegJuros_prc() As UAUADODB.Field
            Get
                Return _PorcSegJuros_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PorcSegJuros_prc = value
            End Set
        End Property

        ''' <summary>
        ''' This is the last accessor declared in this block. Like the others, it only stores and
        ''' returns the backing field, so a read or write here costs no more than a field access and
        ''' has no side effects.
        ''' </summary>
        Public Property CarenciaAtraso_prc() As UAUADODB.Field
            Get
                Return _CarenciaAtraso_prc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CarenciaAtraso_prc = value
            End Set
        End Property

    End Class

End Class
