' Carries one record's values as typed fields behind Overridable properties, plus a lazily cached
' column-names object from the _NotasFiscaisEnt types. Data enters through the empty constructor
' followed by individual property sets, or through the long constructor, which passes every
' argument to the matching setter in declaration order. Unlike the sibling Info classes, the
' backing fields here are Protected, so subclasses can reach them directly. Many fields are
' Nullable while their properties are not, so reading an unset one fails instead of returning a
' default. AutoDual makes the public members' order and signatures part of a COM interface.
Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' Informações relacionadas a tabela NotasFiscaisEnt
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class NotasFiscaisEntInfo

    Inherits Talledex.UAU.DAL.Info


#Region " Properties "

    ''' <summary>
    ''' Protected rather than Private, so a subclass can assign the field directly without going
    ''' through any override of the property. Code that changes a setter cannot assume every write
    ''' passes through it.
    ''' </summary>
    Protected _Empresa_nfe As Int16
    Public Overridable Property Empresa_nfe() As Int16
        Get
            Return _Empresa_nfe
        End Get
        Set(ByVal Value As Int16)
            _Empresa_nfe = Value
        End Set
    End Property

    ''' <summary>
    ''' String fields start as Nothing until assigned. The setter stores whatever it receives,
    ''' Nothing included, with no check on length or content.
    ''' </summary>
    Protected _Serie_nfe As String
    Public Overridable Property Serie_nfe() As String
        Get
            Return _Serie_nfe
        End Get
        Set(ByVal Value As String)
            _Serie_nfe = Value
        End Set
    End Property

    Protected _CodPes_nfe As Int32
    Public Overridable Property CodPes_nfe() As Int32
        Get
            Return _CodPes_nfe
        End Get
        Set(ByVal Value As Int32)
            _CodPes_nfe = Value
        End Set
    End Property

    Protected _Especie_nfe As String
    Public Overridable Property Especie_nfe() As String
        Get
            Return _Especie_nfe
        End Get
        Set(ByVal Value As String)
            _Especie_nfe = Value
        End Set
    End Property

    Protected _NumNfAux_nfe As String
    Public Overridable Property NumNfAux_nfe() As String
        Get
            Return _NumNfAux_nfe
        End Get
        Set(ByVal Value As String)
            _NumNfAux_nfe = Value
        End Set
    End Property

    Protected _Usuario_nfe As String
    Public Overridable Property Usuario_nfe() As String
        Get
            Return _Usuario_nfe
        End Get
        Set(ByVal Value As String)
            _Usuario_nfe = Value
        End Set
    End Property

    ''' <summary>
    ''' First nullable field. The setter widens the Int16 into Nullable(Of Int16), so the field then
    ''' holds a value, and the getter narrows it back, which throws InvalidOperationException while
    ''' the field is still Nothing. Example: after New(), reading Tipo_nfe throws; after Tipo_nfe =
    ''' 3 it returns 3.
    ''' </summary>
    Protected _Tipo_nfe As Nullable(Of Int16)
    Public Overridable Property Tipo_nfe() As Int16
        Get
            Return _Tipo_nfe
        End Get
        Set(ByVal Value As Int16)
            _Tipo_nfe = Value
        End Set
    End Property

    Protected _IESubst_nfe As String
    Public Overridable Property IESubst_nfe() As String
        Get
            Return _IESubst_nfe
        End Get
        Set(ByVal Value As String)
            _IESubst_nfe = Value
        End Set
    End Property

    ''' <summary>
    ''' A DateTime stored as Nullable. Callers cannot leave the date empty through this property,
    ''' because any assigned DateTime, DateTime.MinValue included, makes the field hold a value.
    ''' </summary>
    Protected _DataEmis_nfe As Nullable(Of DateTime)
    Public Overridable Property DataEmis_nfe() As DateTime
        Get
            Return _DataEmis_nfe
        End Get
        Set(ByVal Value As DateTime)
            _DataEmis_nfe = Value
        End Set
    End Property

    ''' <summary>
    ''' Same nullable rule as DataEmis_nfe. The properties never clear the field; only a subclass
    ''' setting the Protected field to Nothing can return it to the unset state.
    ''' </summary>
    Protected _DataSaiEnt_nfe As Nullable(Of DateTime)
    Public Overridable Property DataSaiEnt_nfe() As DateTime
        Get
            Return _DataSaiEnt_nfe
        End Get
        Set(ByVal Value As DateTime)
            _DataSaiEnt_nfe = Value
        End Set
    End Property

    Protected _PracaPgto_nfe As String
    Public Overridable Property PracaPgto_nfe() As String
        Get
            Return _PracaPgto_nfe
        End Get
        Set(ByVal Value As String)
            _PracaPgto_nfe = Value
        End Set
    End Property

    Protected _UfPgto_nfe As String
    Public Overridable Property UfPgto_nfe() As String
        Get
            Return _UfPgto_nfe
        End Get
        Set(ByVal Value As String)
            _UfPgto_nfe = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as Nullable(Of Double), whereas ValorPremioREINF_nfe further down is a plain Double.
    ''' This one throws on read until it is set; that one reads 0.0 from the start.
    ''' </summary>
    Protected _ValorTotNota_nfe As Nullable(Of Double)
    Public Overridable Property ValorTotNota_nfe() As Double
        Get
            Return _ValorTotNota_nfe
        End Get
        Set(ByVal Value As Double)
            _ValorTotNota_nfe = Value
        End Set
    End Property

    Protected _UFNf_nfe As String
    Public Overridable Property UFNf_nfe() As String
        Get
            Return _UFNf_nfe
        End Get
        Set(ByVal Value As String)
            _UFNf_nfe = Value
        End Set
    End Property

    Protected _Obs_nfe As String
    Public Overridable Property Obs_nfe() As String
        Get
            Return _Obs_nfe
        End Get
        Set(ByVal Value As String)
            _Obs_nfe = Value
        End Set
    End Property

    ''' <summary>
    ''' A plain Byte with no nullable wrapper, so a new object reads 0 here and a stored 0 cannot be
    ''' told apart from an unset one.
    ''' </summary>
    Protected _Status_nfe As Byte
    Public Overridable Property Status_nfe() As Byte
        Get
            Return _Status_nfe
        End Get
        Set(ByVal Value As Byte)
            _Status_nfe = Value
        End Set
    End Property

    Protected _CodServAux_nfe As String
    Public Overridable Property CodServAux_nfe() As String
        Get
            Return _CodServAux_nfe
        End Get
        Set(ByVal Value As String)
            _CodServAux_nfe = Value
        End Set
    End Property

    ''' <summary>
    ''' A non-nullable DateTime, so a new object reads DateTime.MinValue here instead of throwing,
    ''' unlike the nullable DataCadStatus_nfe below.
    ''' </summary>
    Protected _DataCad_nfe As DateTime
    Public Overridable Property DataCad_nfe() As DateTime
        Get
            Return _DataCad_nfe
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_nfe = Value
        End Set
    End Property

    Protected _UsrCadStatus_nfe As String
    Public Overridable Property UsrCadStatus_nfe() As String
        Get
            Return _UsrCadStatus_nfe
        End Get
        Set(ByVal Value As String)
            _UsrCadStatus_nfe = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable again: read it only after an assignment or after the full constructor.
    ''' </summary>
    Protected _DataCadStatus_nfe As Nullable(Of DateTime)
    Public Overridable Property DataCadStatus_nfe() As DateTime
        Get
            Return _DataCadStatus_nfe
        End Get
        Set(ByVal Value As DateTime)
            _DataCadStatus_nfe = Value
        End Set
    End Property

    Protected _EmpresaEscr_nfe As Int16
    Public Overridable Property EmpresaEscr_nfe() As Int16
        Get
            Return _EmpresaEscr_nfe
        End Get
        Set(ByVal Value As Int16)
            _EmpresaEscr_nfe = Value
        End Set
    End Property

    Protected _Num_nfe As Int32
    Public Overridable Property Num_nfe() As Int32
        Get
            Return _Num_nfe
        End Get
        Set(ByVal Value As Int32)
            _Num_nfe = Value
        End Set
    End Property

    Protected _EspecieAux_nfe As String
    Public Overridable Property EspecieAux_nfe() As String
        Get
            Return _EspecieAux_nfe
        End Get
        Set(ByVal Value As String)
            _EspecieAux_nfe = Value
        End Set
    End Property

    Protected _SerieAux_nfe As String
    Public Overridable Property SerieAux_nfe() As String
        Get
            Return _SerieAux_nfe
        End Get
        Set(ByVal Value As String)
            _SerieAux_nfe = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Int32) behind an Int32 property, as with every Num* field declared after it.
    ''' Each of them throws on read until assigned, while Num_nfe above is plain and reads 0.
    ''' </summary>
    Protected _NumMnf_nfe As Nullable(Of Int32)
    Public Overridable Property NumMnf_nfe() As Int32
        Get
            Return _NumMnf_nfe
        End Get
        Set(ByVal Value As Int32)
            _NumMnf_nfe = Value
        End Set
    End Property

    ''' <summary>
    ''' A Boolean with no nullable wrapper, so a new object reads False. Compare
    ''' EnviarSPEDReinf_nfe, whose Nullable(Of Boolean) field throws on read until set.
    ''' </summary>
    Protected _NfEletronica_nfe As Boolean
    Public Overridable Property NfEletronica_nfe() As Boolean
        Get
            Return _NfEletronica_nfe
        End Get
        Set(ByVal Value As Boolean)
            _NfEletronica_nfe = Value
        End Set
    End Property

    Protected _NaturezaOperacaoAux_nfe As String
    Public Overridable Property NaturezaOperacaoAux_nfe() As String
        Get
            Return _NaturezaOperacaoAux_nfe
        End Get
        Set(ByVal Value As String)
            _NaturezaOperacaoAux_nfe = Value
        End Set
    End Property

    ''' <summary>
    ''' A plain Byte: it reads 0 on a new object and accepts any value from 0 to 255 without a
    ''' check.
    ''' </summary>
    Protected _OptanteSimplesNacional_nfe As Byte
    Public Overridable Property OptanteSimplesNacional_nfe() As Byte
        Get
            Return _OptanteSimplesNacional_nfe
        End Get
        Set(ByVal Value As Byte)
            _OptanteSimplesNacional_nfe = Value
        End Set
    End Property

    Protected _SPEDPisCofins_nfe As Boolean
    Public Overridable Property SPEDPisCofins_nfe() As Boolean
        Get
            Return _SPEDPisCofins_nfe
        End Get
        Set(ByVal Value As Boolean)
            _SPEDPisCofins_nfe = Value
        End Set
    End Property

    Protected _ObraRelAdm_nfe As String
    Public Overridable Property ObraRelAdm_nfe() As String
        Get
            Return _ObraRelAdm_nfe
        End Get
        Set(ByVal Value As String)
            _ObraRelAdm_nfe = Value
        End Set
    End Property

    Protected _NumRelAdm_nfe As Nullable(Of Int32)
    Public Overridable Property NumRelAdm_nfe() As Int32
        Get
            Return _NumRelAdm_nfe
        End Get
        Set(ByVal Value As Int32)
            _NumRelAdm_nfe = Value
        End Set
    End Property

    Protected _ChaveNFe_nfe As String
    Public Overridable Property ChaveNFe_nfe() As String
        Get
            Return _ChaveNFe_nfe
        End Get
        Set(ByVal Value As String)
            _ChaveNFe_nfe = Value
        End Set
    End Property

    Protected _NumCid_nfe As Nullable(Of Int32)
    Public Overridable Property NumCid_nfe() As Int32
        Get
            Return _NumCid_nfe
        End Get
        Set(ByVal Value As Int32)
            _NumCid_nfe = Value
        End Set
    End Property

    Protected _ClasseConsumo_nfe As String
    Public Overridable Property ClasseConsumo_nfe() As String
        Get
            Return _ClasseConsumo_nfe
        End Get
        Set(ByVal Value As String)
            _ClasseConsumo_nfe = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Byte) behind a Byte property. Before any assignment the read throws; after
    ''' TipoLigacao_nfe = 0 the field has a value and reads 0. The difference between 0 and unset is
    ''' kept only inside the field, never in what the property returns.
    ''' </summary>
    Protected _TipoLigacao_nfe As Nullable(Of Byte)
    Public Overridable Property TipoLigacao_nfe() As Byte
        Get
            Return _TipoLigacao_nfe
        End Get
        Set(ByVal Value As Byte)
            _TipoLigacao_nfe = Value
        End Set
    End Property

    Protected _GrupoTensao_nfe As String
    Public Overridable Property GrupoTensao_nfe() As String
        Get
            Return _GrupoTensao_nfe
        End Get
        Set(ByVal Value As String)
            _GrupoTensao_nfe = Value
        End Set
    End Property

    Protected _TipoAssinante_nfe As Nullable(Of Byte)
    Public Overridable Property TipoAssinante_nfe() As Byte
        Get
            Return _TipoAssinante_nfe
        End Get
        Set(ByVal Value As Byte)
            _TipoAssinante_nfe = Value
        End Set
    End Property

    Protected _Anexos_nfe As Nullable(Of Byte)
    Public Overridable Property Anexos_nfe() As Byte
        Get
            Return _Anexos_nfe
        End Get
        Set(ByVal Value As Byte)
            _Anexos_nfe = Value
        End Set
    End Property

    Protected _NFePropria_nfe As Boolean
    Public Overridable Property NFePropria_nfe() As Boolean
        Get
            Return _NFePropria_nfe
        End Get
        Set(ByVal Value As Boolean)
            _NFePropria_nfe = Value
        End Set
    End Property

    Protected _NumNfle_nfe As Nullable(Of Int32)
    Public Overridable Property NumNfle_nfe() As Int32
        Get
            Return _NumNfle_nfe
        End Get
        Set(ByVal Value As Int32)
            _NumNfle_nfe = Value
        End Set
    End Property

    Protected _CodFisc_nfe As String
    Public Overridable Property CodFisc_nfe() As String
        Get
            Return _CodFisc_nfe
        End Get
        Set(ByVal Value As String)
            _CodFisc_nfe = Value
        End Set
    End Property

    Protected _NumCsf_nfe As Nullable(Of Int32)
    Public Overridable Property NumCsf_nfe() As Int32
        Get
            Return _NumCsf_nfe
        End Get
        Set(ByVal Value As Int32)
            _NumCsf_nfe = Value
        End Set
    End Property

    Protected _NumApd_nfe As Nullable(Of Int32)
    Public Overridable Property NumApd_nfe() As Int32
        Get
            Return _NumApd_nfe
        End Get
        Set(ByVal Value As Int32)
            _NumApd_nfe = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Boolean) behind a Boolean property. The getter throws until a value is set, and
    ''' once set to False it reads False; nothing in the property can restore the unset state.
    ''' </summary>
    Protected _EnviarSPEDReinf_nfe As Nullable(Of Boolean)
    Public Overridable Property EnviarSPEDReinf_nfe() As Boolean
        Get
            Return _EnviarSPEDReinf_nfe
        End Get
        Set(ByVal Value As Boolean)
            _EnviarSPEDReinf_nfe = Value
        End Set
    End Property

    Protected _CodigoTtsr_nfe As String
    Public Overridable Property CodigoTtsr_nfe() As String
        Get
            Return _CodigoTtsr_nfe
        End Get
        Set(ByVal Value As String)
            _CodigoTtsr_nfe = Value
        End Set
    End Property

    Protected _Obra_nfe As String
    Public Overridable Property Obra_nfe() As String
        Get
            Return _Obra_nfe
        End Get
        Set(ByVal Value As String)
            _Obra_nfe = Value
        End Set
    End Property

    ''' <summary>
    ''' A plain Byte with default 0, unlike the nullable Byte fields around it.
    ''' </summary>
    Protected _TipoContribuinteICMS_nfe As Byte
    Public Overridable Property TipoContribuinteICMS_nfe() As Byte
        Get
            Return _TipoContribuinteICMS_nfe
        End Get
        Set(ByVal Value As Byte)
            _TipoContribuinteICMS_nfe = Value
        End Set
    End Property

    Protected _CodTributacaoMunicipio_nfe As String
    Public Overridable Property CodTributacaoMunicipio_nfe() As String
        Get
            Return _CodTributacaoMunicipio_nfe
        End Get
        Set(ByVal Value As String)
            _CodTributacaoMunicipio_nfe = Value
        End Set
    End Property

    Protected _CEIObra_nfe As String
    Public Overridable Property CEIObra_nfe() As String
        Get
            Return _CEIObra_nfe
        End Get
        Set(ByVal Value As String)
            _CEIObra_nfe = Value
        End Set
    End Property

    ''' <summary>
    ''' Origem_nfe uses Nullable(Of Byte), so a read before assignment throws.
    ''' </summary>
    Protected _Origem_nfe As Nullable(Of Byte)
    Public Overridable Property Origem_nfe() As Byte
        Get
            Return _Origem_nfe
        End Get
        Set(ByVal Value As Byte)
            _Origem_nfe = Value
        End Set
    End Property

    Protected _RatearImpostosRetidos_nfe As Boolean
    Public Overridable Property RatearImpostosRetidos_nfe() As Boolean
        Get
            Return _RatearImpostosRetidos_nfe
        End Get
        Set(ByVal Value As Boolean)
            _RatearImpostosRetidos_nfe = Value
        End Set
    End Property

    Protected _CodigoTnrr_nfe As String
    Public Overridable Property CodigoTnrr_nfe() As String
        Get
            Return _CodigoTnrr_nfe
        End Get
        Set(ByVal Value As String)
            _CodigoTnrr_nfe = Value
        End Set
    End Property

    Protected _PgtoPremiacaoREINF_nfe As Boolean
    Public Overridable Property PgtoPremiacaoREINF_nfe() As Boolean
        Get
            Return _PgtoPremiacaoREINF_nfe
        End Get
        Set(ByVal Value As Boolean)
            _PgtoPremiacaoREINF_nfe = Value
        End Set
    End Property

    ''' <summary>
    ''' This nullable DateTime sits next to the non-nullable ValorPremioREINF_nfe below. On a new
    ''' object, reading this one throws, while reading that one returns 0.0.
    ''' </summary>
    Protected _DataSorteioREINF_nfe As Nullable(Of DateTime)
    Public Overridable Property DataSorteioREINF_nfe() As DateTime
        Get
            Return _DataSorteioREINF_nfe
        End Get
        Set(ByVal Value As DateTime)
            _DataSorteioREINF_nfe = Value
        End Set
    End Property

    Protected _ValorPremioREINF_nfe As Double
    Public Overridable Property ValorPremioREINF_nfe() As Double
        Get
            Return _ValorPremioREINF_nfe
        End Get
        Set(ByVal Value As Double)
            _ValorPremioREINF_nfe = Value
        End Set
    End Property

    Protected _CodigoNbs_nfe As String
    Public Overridable Property CodigoNbs_nfe() As String
        Get
            Return _CodigoNbs_nfe
        End Get
        Set(ByVal Value As String)
            _CodigoNbs_nfe = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Byte) under the same read-after-set rule.
    ''' </summary>
    Protected _FinalidadeNFe_nfe As Nullable(Of Byte)
    Public Overridable Property FinalidadeNFe_nfe() As Byte
        Get
            Return _FinalidadeNFe_nfe
        End Get
        Set(ByVal Value As Byte)
            _FinalidadeNFe_nfe = Value
        End Set
    End Property

    Protected _TipoDebito_nfe As String
    Public Overridable Property TipoDebito_nfe() As String
        Get
            Return _TipoDebito_nfe
        End Get
        Set(ByVal Value As String)
            _TipoDebito_nfe = Value
        End Set
    End Property

    Protected _TipoCredito_nfe As String
    Public Overridable Property TipoCredito_nfe() As String
        Get
            Return _TipoCredito_nfe
        End Get
        Set(ByVal Value As String)
            _TipoCredito_nfe = Value
        End Set
    End Property

    Protected _STCBS_nfe As String
    Public Overridable Property STCBS_nfe() As String
        Get
            Return _STCBS_nfe
        End Get
        Set(ByVal Value As String)
            _STCBS_nfe = Value
        End Set
    End Property

    ''' <summary>
    ''' NumSTCBS_nfe and NumCTCBS_nfe are Nullable(Of Int32), while the String fields beside them
    ''' start as Nothing and read without error.
    ''' </summary>
    Protected _NumSTCBS_nfe As Nullable(Of Int32)
    Public Overridable Property NumSTCBS_nfe() As Int32
        Get
            Return _NumSTCBS_nfe
        End Get
        Set(ByVal Value As Int32)
            _NumSTCBS_nfe = Value
        End Set
    End Property

    Protected _ClassTribCBS_nfe As String
    Public Overridable Property ClassTribCBS_nfe() As String
        Get
            Return _ClassTribCBS_nfe
        End Get
        Set(ByVal Value As String)
            _ClassTribCBS_nfe = Value
        End Set
    End Property

    ''' <summary>
    ''' The last field, set by the full constructor's final assignment. A new field is filled on
    ''' construction only if it gets a property, a matching constructor parameter and an assignment.
    ''' </summary>
    Protected _NumCTCBS_nfe As Nullable(Of Int32)
    Public Overridable Property NumCTCBS_nfe() As Int32
        Get
            Return _NumCTCBS_nfe
        End Get
        Set(ByVal Value As Int32)
            _NumCTCBS_nfe = Value
        End Set
    End Property

#End Region

#Region "Construtores"

    ''' <summary>
    ''' Leaves every plain field at its default (0, False, Nothing or DateTime.MinValue) and every
    ''' Nullable field without a value. Nullable properties must therefore be assigned before they
    ''' are read.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Takes one argument per property, in declaration order. All parameters are non-nullable
    ''' types, so every Nullable field ends up holding a value and none of the getters throws
    ''' afterwards. Callers must pass something for every parameter, even where no real value
    ''' exists.
    ''' </summary>
    Public Sub New(ByVal Empresa_nfe As Int16, ByVal Serie_nfe As String, ByVal CodPes_nfe As Int32, ByVal Especie_nfe As String, ByVal NumNfAux_nfe As String, ByVal Usuario_nfe As String, ByVal Tipo_nfe As Int16, ByVal IESubst_nfe As String, ByVal DataEmis_nfe As DateTime, ByVal DataSaiEnt_nfe As DateTime, ByVal PracaPgto_nfe As String, ByVal UfPgto_nfe As String, ByVal ValorTotNota_nfe As Double, ByVal UFNf_nfe As String, ByVal Obs_nfe As String, ByVal Status_nfe As Byte, ByVal CodServAux_nfe As String, ByVal DataCad_nfe As DateTime, ByVal UsrCadStatus_nfe As String, ByVal DataCadStatus_nfe As DateTime, ByVal EmpresaEscr_nfe As Int16, ByVal Num_nfe As Int32, ByVal EspecieAux_nfe As String, ByVal SerieAux_nfe As String, ByVal NumMnf_nfe As Int32, ByVal NfEletronica_nfe As Boolean, ByVal NaturezaOperacaoAux_nfe As String, ByVal OptanteSimplesNacional_nfe As Byte, ByVal SPEDPisCofins_nfe As Boolean, ByVal ObraRelAdm_nfe As String, ByVal NumRelAdm_nfe As Int32, ByVal ChaveNFe_nfe As String, ByVal NumCid_nfe As Int32, ByVal ClasseConsumo_nfe As String, ByVal TipoLigacao_nfe As Byte, ByVal GrupoTensao_nfe As String, ByVal TipoAssinante_nfe As Byte, ByVal Anexos_nfe As Byte, ByVal NFePropria_nfe As Boolean, ByVal NumNfle_nfe As Int32, ByVal CodFisc_nfe As String, ByVal NumCsf_nfe As Int32, ByVal NumApd_nfe As Int32, ByVal EnviarSPEDReinf_nfe As Boolean, ByVal CodigoTtsr_nfe As String, ByVal Obra_nfe As String, ByVal TipoContribuinteICMS_nfe As Byte, ByVal CodTributacaoMunicipio_nfe As String, ByVal CEIObra_nfe As String, ByVal Origem_nfe As Byte, ByVal RatearImpostosRetidos_nfe As Boolean, ByVal CodigoTnrr_nfe As String, ByVal PgtoPremiacaoREINF_nfe As Boolean, ByVal DataSorteioREINF_nfe As DateTime, ByVal ValorPremioREINF_nfe As Double, ByVal CodigoNbs_nfe As String, ByVal FinalidadeNFe_nfe As Byte, ByVal TipoDebito_nfe As String, ByVal TipoCredito_nfe As String, ByVal STCBS_nfe As String, ByVal NumSTCBS_nfe As Int32, ByVal ClassTribCBS_nfe As String, ByVal NumCTCBS_nfe As Int32)
        ' Assignments go through the Overridable properties, so a subclass override of a setter
        ' runs here, before the subclass's field initializers and constructor body.
        Me.Empresa_nfe = Empresa_nfe
        Me.Serie_nfe = Serie_nfe
        Me.CodPes_nfe = CodPes_nfe
        Me.Especie_nfe = Especie_nfe
        Me.NumNfAux_nfe = NumNfAux_nfe
        Me.Usuario_nfe = Usuario_nfe
        Me.Tipo_nfe = Tipo_nfe
        Me.IESubst_nfe = IESubst_nfe
        ' DateTime arguments are always stored as having a value, so passing DateTime.MinValue
        ' stores MinValue rather than leaving the date unset.
        Me.DataEmis_nfe = DataEmis_nfe
        Me.DataSaiEnt_nfe = DataSaiEnt_nfe
        Me.PracaPgto_nfe = PracaPgto_nfe
        Me.UfPgto_nfe = UfPgto_nfe
        ' The Double is stored as given: 1234.56 passed in reads back as 1234.56, with no rounding
        ' or validation by this class.
        Me.ValorTotNota_nfe = ValorTotNota_nfe
        Me.UFNf_nfe = UFNf_nfe
        Me.Obs_nfe = Obs_nfe
        Me.Status_nfe = Status_nfe
        Me.CodServAux_nfe = CodServAux_nfe
        Me.DataCad_nfe = DataCad_nfe
        Me.UsrCadStatus_nfe = UsrCadStatus_nfe
        Me.DataCadStatus_nfe = DataCadStatus_nfe
        Me.EmpresaEscr_nfe = EmpresaEscr_nfe
        Me.Num_nfe = Num_nfe
        Me.EspecieAux_nfe = EspecieAux_nfe
        Me.SerieAux_nfe = SerieAux_nfe
        Me.NumMnf_nfe = NumMnf_nfe
        Me.NfEletronica_nfe = NfEletronica_nfe
        Me.NaturezaOperacaoAux_nfe = NaturezaOperacaoAux_nfe
        Me.OptanteSimplesNacional_nfe = OptanteSimplesNacional_nfe
        Me.SPEDPisCofins_nfe = SPEDPisCofins_nfe
        Me.ObraRelAdm_nfe = ObraRelAdm_nfe
        Me.NumRelAdm_nfe = NumRelAdm_nfe
        Me.ChaveNFe_nfe = ChaveNFe_nfe
        Me.NumCid_nfe = NumCid_nfe
        Me.ClasseConsumo_nfe = ClasseConsumo_nfe
        Me.TipoLigacao_nfe = TipoLigacao_nfe
        Me.GrupoTensao_nfe = GrupoTensao_nfe
        Me.TipoAssinante_nfe = TipoAssinante_nfe
        Me.Anexos_nfe = Anexos_nfe
        Me.NFePropria_nfe = NFePropria_nfe
        Me.NumNfle_nfe = NumNfle_nfe
        Me.CodFisc_nfe = CodFisc_nfe
        Me.NumCsf_nfe = NumCsf_nfe
        Me.NumApd_nfe = NumApd_nfe
        ' EnviarSPEDReinf_nfe becomes a set Nullable(Of Boolean), so passing False stores False,
        ' not an unset value.
        Me.EnviarSPEDReinf_nfe = EnviarSPEDReinf_nfe
        Me.CodigoTtsr_nfe = CodigoTtsr_nfe
        Me.Obra_nfe = Obra_nfe
        Me.TipoContribuinteICMS_nfe = TipoContribuinteICMS_nfe
        Me.CodTributacaoMunicipio_nfe = CodTributacaoMunicipio_nfe
        Me.CEIObra_nfe = CEIObra_nfe
        Me.Origem_nfe = Origem_nfe
        Me.RatearImpostosRetidos_nfe = RatearImpostosRetidos_nfe
        Me.CodigoTnrr_nfe = CodigoTnrr_nfe
        Me.PgtoPremiacaoREINF_nfe = PgtoPremiacaoREINF_nfe
        Me.DataSorteioREINF_nfe = DataSorteioREINF_nfe
        Me.ValorPremioREINF_nfe = ValorPremioREINF_nfe
        Me.CodigoNbs_nfe = CodigoNbs_nfe
        Me.FinalidadeNFe_nfe = FinalidadeNFe_nfe
        Me.TipoDebito_nfe = TipoDebito_nfe
        Me.TipoCredito_nfe = TipoCredito_nfe
        Me.STCBS_nfe = STCBS_nfe
        Me.NumSTCBS_nfe = NumSTCBS_nfe
        Me.ClassTribCBS_nfe = ClassTribCBS_nfe
        Me.NumCTCBS_nfe = NumCTCBS_nfe
    End Sub

#End Region

#Region "Métodos públicos"

    ''' <summary>
    ''' Per-instance cache for the column-names object; it is not shared across objects of this
    ''' class.
    ''' </summary>
    Private columnNamesCache As _NotasFiscaisEnt.NotasFiscaisEntColumnNames
    Public Function ColumnNames() As _NotasFiscaisEnt.NotasFiscaisEntColumnNames
        ' The instance is created on the first call only. Later calls on the same object return
        ' the same reference, so info.ColumnNames() Is info.ColumnNames() is True.
        If columnNamesCache Is Nothing Then columnNamesCache = New _NotasFiscaisEnt.NotasFiscaisEntColumnNames
        Return columnNamesCache
    End Function

#End Region

End Class
