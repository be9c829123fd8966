' Provides per-column filter parameters for the _CapacitacaoRH entity, along with a private holder
' of field references for a further set of its columns. WhereClause is built around one
' BusinessEntity. It exposes one WhereParameter per column through read-only properties. Each
' getter fetches its parameter from a single shared TearOffWhereParameter the first time it is
' read, then returns that cached object on every later read. The TearOff object is itself created
' only on first use, so the column properties can be read in any order. MyFields uses
' auto-properties, each carrying one UAUADODB.Field reference per column; each stays Nothing until
' assigned.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CapacitacaoRH
    Inherits SqlClientEntity
#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class WhereClause

        ''' <summary>
        ''' The entity is kept in _entity for the life of the clause. Nothing here checks it for
        ''' Nothing, so a null entity is accepted without error.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Shared source for every column getter below. Whichever getter runs first triggers
        ''' creation, so no property has to be read before another.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The Nothing test makes creation happen once per WhereClause. After that, every
                ' column getter talks to the same TearOffWhereParameter instance.
                If _tearOff Is Nothing Then
                    ' Passes Me so the tear-off is bound to this particular clause. Two
                    ' WhereClause objects therefore never share a tear-off.
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Lazy cache. On the first read, _Num_CapRH_W is Nothing, so TearOff.Num_CapRH is fetched
        ''' (creating TearOff if needed) and stored. Later reads skip straight to the Return. If the
        ''' tear-off ever yields Nothing, the cache stays empty and the next read asks the tear-off
        ''' again.
        ''' </summary>
        Public ReadOnly Property Num_CapRH() As WhereParameter
            Get
                If _Num_CapRH_W Is Nothing Then
                    _Num_CapRH_W = TearOff.Num_CapRH
                End If
                Return _Num_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same pattern with its own cache field. Reading this property first works
        ''' just as well as reading Num_CapRH first, because TearOff creates itself on demand.
        ''' </summary>
        Public ReadOnly Property CodPes_CapRH() As WhereParameter
            Get
                If _CodPes_CapRH_W Is Nothing Then
                    _CodPes_CapRH_W = TearOff.CodPes_CapRH
                End If
                Return _CodPes_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' The same WhereParameter object comes back on every read. Any condition a caller sets on
        ''' it is still present for the next caller that reads this property from the same clause.
        ''' </summary>
        Public ReadOnly Property DtAdimissao_CapRH() As WhereParameter
            Get
                If _DtAdimissao_CapRH_W Is Nothing Then
                    _DtAdimissao_CapRH_W = TearOff.DtAdimissao_CapRH
                End If
                Return _DtAdimissao_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' This column is cached independently of DtAdimissao_CapRH. Filtering on one date
        ''' parameter leaves the other untouched.
        ''' </summary>
        Public ReadOnly Property DtDemissao_CapRH() As WhereParameter
            Get
                If _DtDemissao_CapRH_W Is Nothing Then
                    _DtDemissao_CapRH_W = TearOff.DtDemissao_CapRH
                End If
                Return _DtDemissao_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' The assignment inside the If runs at most once while the tear-off returns a non-Nothing
        ''' parameter.
        ''' </summary>
        Public ReadOnly Property MotivoDemi_CapRH() As WhereParameter
            Get
                If _MotivoDemi_CapRH_W Is Nothing Then
                    _MotivoDemi_CapRH_W = TearOff.MotivoDemi_CapRH
                End If
                Return _MotivoDemi_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' Reads the tear-off's Curr_CapRH member only on the first access; every later read is
        ''' served from _Curr_CapRH_W.
        ''' </summary>
        Public ReadOnly Property Curr_CapRH() As WhereParameter
            Get
                If _Curr_CapRH_W Is Nothing Then
                    _Curr_CapRH_W = TearOff.Curr_CapRH
                End If
                Return _Curr_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern. The getter never replaces a cached parameter, so a reference taken
        ''' earlier stays valid.
        ''' </summary>
        Public ReadOnly Property Anexos_CapRH() As WhereParameter
            Get
                If _Anexos_CapRH_W Is Nothing Then
                    _Anexos_CapRH_W = TearOff.Anexos_CapRH
                End If
                Return _Anexos_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the PorcAdiant_CapRH parameter separately from Adiant_CapRH, so the two filters
        ''' are built and kept apart.
        ''' </summary>
        Public ReadOnly Property PorcAdiant_CapRH() As WhereParameter
            Get
                If _PorcAdiant_CapRH_W Is Nothing Then
                    _PorcAdiant_CapRH_W = TearOff.PorcAdiant_CapRH
                End If
                Return _PorcAdiant_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' Caching follows the same first-read rule as the other columns.
        ''' </summary>
        Public ReadOnly Property Adiant_CapRH() As WhereParameter
            Get
                If _Adiant_CapRH_W Is Nothing Then
                    _Adiant_CapRH_W = TearOff.Adiant_CapRH
                End If
                Return _Adiant_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' The first read forces creation of the shared tear-off if no other column has been read
        ''' yet.
        ''' </summary>
        Public ReadOnly Property Empresa_CapRH() As WhereParameter
            Get
                If _Empresa_CapRH_W Is Nothing Then
                    _Empresa_CapRH_W = TearOff.Empresa_CapRH
                End If
                Return _Empresa_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _Obra_CapRH_W. The WhereClause keeps one reference per column for its whole
        ''' life.
        ''' </summary>
        Public ReadOnly Property Obra_CapRH() As WhereParameter
            Get
                If _Obra_CapRH_W Is Nothing Then
                    _Obra_CapRH_W = TearOff.Obra_CapRH
                End If
                Return _Obra_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' The same lazy fetch-and-store pattern applies here.
        ''' </summary>
        Public ReadOnly Property CodSitR_CapRH() As WhereParameter
            Get
                If _CodSitR_CapRH_W Is Nothing Then
                    _CodSitR_CapRH_W = TearOff.CodSitR_CapRH
                End If
                Return _CodSitR_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' Repeated reads cost only a Nothing check once the parameter has been cached.
        ''' </summary>
        Public ReadOnly Property CodCTrab_CapRH() As WhereParameter
            Get
                If _CodCTrab_CapRH_W Is Nothing Then
                    _CodCTrab_CapRH_W = TearOff.CodCTrab_CapRH
                End If
                Return _CodCTrab_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' Cached separately from CodSitR_CapRH even though the names are close. Each column maps
        ''' to exactly one cache field.
        ''' </summary>
        Public ReadOnly Property CodSitF_CapRH() As WhereParameter
            Get
                If _CodSitF_CapRH_W Is Nothing Then
                    _CodSitF_CapRH_W = TearOff.CodSitF_CapRH
                End If
                Return _CodSitF_CapRH_W
            End Get
        End Property

        ''' <summary>
        ''' VB identifiers are case-insensitive, so the _CapRh and _CapRH suffixes refer to
        ''' ordinary, distinct column names rather than producing clashing members.
        ''' </summary>
        Public ReadOnly Property CodPesSind_CapRh() As WhereParameter
            Get
                If _CodPesSind_CapRh_W Is Nothing Then
                    _CodPesSind_CapRh_W = TearOff.CodPesSind_CapRh
                End If
                Return _CodPesSind_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern, backed by _CodRes_CapRh_W.
        ''' </summary>
        Public ReadOnly Property CodRes_CapRh() As WhereParameter
            Get
                If _CodRes_CapRh_W Is Nothing Then
                    _CodRes_CapRh_W = TearOff.CodRes_CapRh
                End If
                Return _CodRes_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' The first read triggers the fetch from the tear-off; later reads return the stored
        ''' parameter.
        ''' </summary>
        Public ReadOnly Property CodVinc_CapRh() As WhereParameter
            Get
                If _CodVinc_CapRh_W Is Nothing Then
                    _CodVinc_CapRh_W = TearOff.CodVinc_CapRh
                End If
                Return _CodVinc_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' Cached per clause; a new WhereClause starts with this parameter uncached.
        ''' </summary>
        Public ReadOnly Property CodMov_CapRh() As WhereParameter
            Get
                If _CodMov_CapRh_W Is Nothing Then
                    _CodMov_CapRh_W = TearOff.CodMov_CapRh
                End If
                Return _CodMov_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' Same pattern, backed by _CodCargo_CapRh_W.
        ''' </summary>
        Public ReadOnly Property CodCargo_CapRh() As WhereParameter
            Get
                If _CodCargo_CapRh_W Is Nothing Then
                    _CodCargo_CapRh_W = TearOff.CodCargo_CapRh
                End If
                Return _CodCargo_CapRh_W
            End Get
        End Property

        ''' <summary>
        ''' Every cache field starts as Nothing. The getters use that Nothing as the sign of a first
        ''' access, so assigning Nothing to a field makes its next read fetch again.
        ''' </summary>
        Private _Num_CapRH_W As WhereParameter = Nothing
        Private _CodPes_CapRH_W As WhereParameter = Nothing
        Private _DtAdimissao_CapRH_W As WhereParameter = Nothing
        Private _DtDemissao_CapRH_W As WhereParameter = Nothing
        Private _MotivoDemi_CapRH_W As WhereParameter = Nothing
        Private _Curr_CapRH_W As WhereParameter = Nothing
        Private _Anexos_CapRH_W As WhereParameter = Nothing
        Private _PorcAdiant_CapRH_W As WhereParameter = Nothing
        Private _Adiant_CapRH_W As WhereParameter = Nothing
        Private _Empresa_CapRH_W As WhereParameter = Nothing
        Private _Obra_CapRH_W As WhereParameter = Nothing
        Private _CodSitR_CapRH_W As WhereParameter = Nothing
        Private _CodCTrab_CapRH_W As WhereParameter = Nothing
        Private _CodSitF_CapRH_W As WhereParameter = Nothing
        Private _CodPesSind_CapRh_W As WhereParameter = Nothing
        Private _CodRes_CapRh_W As WhereParameter = Nothing
        Private _CodVinc_CapRh_W As WhereParameter = Nothing
        Private _CodMov_CapRh_W As WhereParameter = Nothing
        Private _CodCargo_CapRh_W As WhereParameter = Nothing
        ''' <summary>
        ''' These fields are private to WhereClause. Each holds Nothing until a member of
        ''' WhereClause assigns it.
        ''' </summary>
        Private _NumFunc_CapRh_W As WhereParameter = Nothing
        Private _MatFunc_CapRh_W As WhereParameter = Nothing
        Private _PisPasep_CapRh_W As WhereParameter = Nothing
        Private _SerieCT_CapRh_W As WhereParameter = Nothing
        Private _NacaoCT_CapRh_W As WhereParameter = Nothing
        Private _UfCt_CapRh_W As WhereParameter = Nothing
        Private _ContSindical_CapRh_W As WhereParameter = Nothing
        Private _ContSindicalMes_CapRh_W As WhereParameter = Nothing
        Private _ContInss_CapRh_W As WhereParameter = Nothing
        Private _OptFGTS_CapRh_W As WhereParameter = Nothing
        Private _DataOpcFgts_CapRh_W As WhereParameter = Nothing
        Private _DataRetFgts_CapRh_W As WhereParameter = Nothing
        Private _TipoSal_CapRh_W As WhereParameter = Nothing
        Private _HoraTrab_CapRh_W As WhereParameter = Nothing
        Private _DataRescisao_CapRh_W As WhereParameter = Nothing
        Private _AdicAdiant_CapRh_W As WhereParameter = Nothing
        Private _FeriasVenc_CapRh_W As WhereParameter = Nothing
        Private _DepIrrf_CapRh_W As WhereParameter = Nothing
        Private _DepSalFam_CapRh_W As WhereParameter = Nothing
        Private _HoraTrabSem_CapRh_W As WhereParameter = Nothing
        Private _BaseInss_Caprh_W As WhereParameter = Nothing
        Private _RecInss_CapRh_W As WhereParameter = Nothing
        Private _BaseIrrf_CapRh_W As WhereParameter = Nothing
        Private _RecIrrf_CapRh_W As WhereParameter = Nothing
        Private _VerbaFixa_CapRh_W As WhereParameter = Nothing
        Private _Dependente_CapRh_W As WhereParameter = Nothing
        Private _ArredAnt_CapRh_W As WhereParameter = Nothing
        Private _NumCartao_CapRh_W As WhereParameter = Nothing
        Private _PorcAlim_CapRh_W As WhereParameter = Nothing
        Private _CartaoPonto_CapRh_W As WhereParameter = Nothing
        Private _ValFgtsAc_CapRh_W As WhereParameter = Nothing
        Private _TxConvencao_CapRh_W As WhereParameter = Nothing
        Private _ValDecTercAc_CapRh_W As WhereParameter = Nothing
        Private _ValSaldoDev_CapRh_W As WhereParameter = Nothing
        Private _QtdeFerias_CapRh_W As WhereParameter = Nothing
        Private _NumCracha_CapRh_W As WhereParameter = Nothing
        Private _DataFerias_CapRh_W As WhereParameter = Nothing
        Private _ValeRef_CapRh_W As WhereParameter = Nothing
        Private _DataRetLic_CapRh_W As WhereParameter = Nothing
        Private _SegVida_CapRh_W As WhereParameter = Nothing
        Private _ValeTransp_CapRh_W As WhereParameter = Nothing
        Private _LivroReg_CapRh_W As WhereParameter = Nothing
        Private _FolhaReg_CapRh_W As WhereParameter = Nothing
        Private _CartTrab_CapRh_W As WhereParameter = Nothing
        Private _DataAfastCorr_CapRh_W As WhereParameter = Nothing
        Private _DvSerieCt_CapRh_W As WhereParameter = Nothing
        Private _NomeAbrev_CapRh_W As WhereParameter = Nothing
        Private _MatInss_CapRh_W As WhereParameter = Nothing
        Private _Substituicao_CapRh_W As WhereParameter = Nothing
        Private _NumHor_CapRH_W As WhereParameter = Nothing
        Private _Foto_CapRH_W As WhereParameter = Nothing
        Private _AtInat_CapRH_W As WhereParameter = Nothing
        Private _Funcionario_CapRH_W As WhereParameter = Nothing
        Private _DiasContratoExp_CapRH_W As WhereParameter = Nothing
        Private _DiasContratoExpProrr_CapRH_W As WhereParameter = Nothing
        Private _Estagiario_CapRH_W As WhereParameter = Nothing
        Private _ContConfederativa_CapRh_W As WhereParameter = Nothing
        Private _ContAssociativa_CapRh_W As WhereParameter = Nothing
        Private _PorcAlimFGTSRes_CapRh_W As WhereParameter = Nothing
        Private _TipoContrato_CapRh_W As WhereParameter = Nothing
        Private _CodDep_CapRh_W As WhereParameter = Nothing
        Private _CodMovRes_CapRH_W As WhereParameter = Nothing
        Private _DataAlt_CapRh_W As WhereParameter = Nothing
        Private _UsrAlt_CapRh_W As WhereParameter = Nothing
        Private _EmpresaProc_CapRh_W As WhereParameter = Nothing
        Private _ObraProc_CapRh_W As WhereParameter = Nothing
        Private _TipoEmissao_CapRH_W As WhereParameter = Nothing
        Private _DataEmissaoCT_CapRH_W As WhereParameter = Nothing
        Private _OcorrenciaSefip_CapRH_W As WhereParameter = Nothing
        Private _MotivoEstabilidade_CapRh_W As WhereParameter = Nothing
        Private _DataTermEstab_CapRh_W As WhereParameter = Nothing
        Private _NumEndBeneficio_CapRh_W As WhereParameter = Nothing
        Private _MatriculaBeneficio_CapRh_W As WhereParameter = Nothing
        Private _RegimeJornada_CapRh_W As WhereParameter = Nothing
        Private _NumHorTr_CapRh_W As WhereParameter = Nothing
        Private _FeriasColetivas_CapRh_W As WhereParameter = Nothing
        Private _EmpAdmissao_CapRH_W As WhereParameter = Nothing
        Private _ObraAdmissao_CapRH_W As WhereParameter = Nothing
        Private _BancoHora_CapRh_W As WhereParameter = Nothing
        Private _ContabilizaPagadora_CapRh_W As WhereParameter = Nothing
        Private _IndicaCalculoIRRF_CapRh_W As WhereParameter = Nothing
        ''' <summary>
        ''' Set once in the constructor and never reassigned by the members of this class.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' A single tear-off per clause, created lazily by the TearOff property and shared by every
        ''' column getter.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "Custom Properties"
    Partial Private Class MyFields

        ''' <summary>
        ''' Auto-properties with no validation. Each holds whatever UAUADODB.Field reference is
        ''' assigned to it, and Nothing before that.
        ''' </summary>
        Public Property DataAfastCorr_CapRh As UAUADODB.Field

        Public Property DvSerieCt_CapRh As UAUADODB.Field

        Public Property NomeAbrev_CapRh As UAUADODB.Field

        Public Property MatInss_CapRh As UAUADODB.Field

        Public Property Substituicao_CapRh As UAUADODB.Field

        Public Property NumHor_CapRH As UAUADODB.Field

        ''' <summary>
        ''' Like the other MyFields members, this property only stores a reference. It does not read
        ''' or convert the column's data.
        ''' </summary>
        Public Property Foto_CapRH As UAUADODB.Field

        Public Property AtInat_CapRH As UAUADODB.Field

        Public Property Funcionario_CapRH As UAUADODB.Field

        Public Property DiasContratoExp_CapRH As UAUADODB.Field

        Public Property DiasContratoExpProrr_CapRH As UAUADODB.Field

        Public Property Estagiario_CapRH As UAUADODB.Field

        Public Property ContConfederativa_CapRh As UAUADODB.Field

        Public Property ContAssociativa_CapRh As UAUADODB.Field

        Public Property PorcAlimFGTSRes_CapRh As UAUADODB.Field

        Public Property TipoContrato_CapRh As UAUADODB.Field

        Public Property CodDep_CapRh As UAUADODB.Field

        Public Property CodMovRes_CapRH As UAUADODB.Field

        ''' <summary>
        ''' Stores the Field for DataAlt_CapRh. The getter and setter are plain, so assigning
        ''' Nothing clears it.
        ''' </summary>
        Public Property DataAlt_CapRh As UAUADODB.Field

        Public Property UsrAlt_CapRh As UAUADODB.Field

        Public Property EmpresaProc_CapRh As UAUADODB.Field

        Public Property ObraProc_CapRh As UAUADODB.Field

        Public Property TipoEmissao_CapRH As UAUADODB.Field

        Public Property DataEmissaoCT_CapRH As UAUADODB.Field

        Public Property OcorrenciaSefip_CapRH As UAUADODB.Field

        Public Property MotivoEstabilidade_CapRh As UAUADODB.Field

        ''' <summary>
        ''' Holds a single Field reference; reading it before any assignment returns Nothing.
        ''' </summary>
        Public Property DataTermEstab_CapRh As UAUADODB.Field

        Public Property NumEndBeneficio_CapRh As UAUADODB.Field

        Public Property MatriculaBeneficio_CapRh As UAUADODB.Field

        Public Property RegimeJornada_CapRh As UAUADODB.Field

        Public Property NumHorTr_CapRh As UAUADODB.Field

        Public Property FeriasColetivas_CapRh As UAUADODB.Field

        Public Property EmpAdmissao_CapRH As UAUADODB.Field

        Public Property ObraAdmissao_CapRH As UAUADODB.Field

        Public Property BancoHora_CapRh As UAUADODB.Field

        Public Property ContabilizaPagadora_CapRh As UAUADODB.Field

        ''' <summary>
        ''' The last column holder, following the same auto-property rules as the rest of MyFields.
        ''' </summary>
        Public Property IndicaCalculoIRRF_CapRh As UAUADODB.Field

    End Class
#End Region

End Class
