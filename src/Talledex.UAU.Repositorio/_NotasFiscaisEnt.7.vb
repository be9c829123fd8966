' Supplies the column names used by this entity in two forms and holds per-column field slots.
' NotasFiscaisEntColumnNames exposes twenty-four names as instance properties, so a caller needs
' an instance of it to read them. ColumnNames exposes sixty-three names as compile-time constants,
' so no instance is needed. In both classes each member's text equals its own member name.
' MyFields is a private holder of one UAUADODB.Field per column for the first twenty-one columns.
' None of these classes keeps shared state or needs its members called in any order.
Option Strict Off
Option Explicit On
Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotasFiscaisEnt
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Partial Public Class NotasFiscaisEntColumnNames

        ''' <summary>
        ''' Each getter returns a literal equal to its property name, so NumNfle_nfe yields
        ''' "NumNfle_nfe". These twenty-four strings must stay identical to the last twenty-four
        ''' constants in ColumnNames. If one changes and its constant does not, the two ways of
        ''' naming the column point at different names.
        ''' </summary>
        Public ReadOnly Property NumNfle_nfe() As String
            Get
                Return "NumNfle_nfe"
            End Get
        End Property
        Public ReadOnly Property CodFisc_nfe() As String
            Get
                Return "CodFisc_nfe"
            End Get
        End Property
        Public ReadOnly Property NumCsf_nfe() As String
            Get
                Return "NumCsf_nfe"
            End Get
        End Property
        Public ReadOnly Property NumApd_nfe() As String
            Get
                Return "NumApd_nfe"
            End Get
        End Property
        ''' <summary>
        ''' The name keeps its exact casing and the _nfe suffix. Code that compares or concatenates
        ''' column names gets this exact text back, so the literal is the spelling that matters.
        ''' </summary>
        Public ReadOnly Property EnviarSPEDReinf_nfe() As String
            Get
                Return "EnviarSPEDReinf_nfe"
            End Get
        End Property
        Public ReadOnly Property CodigoTtsr_nfe() As String
            Get
                Return "CodigoTtsr_nfe"
            End Get
        End Property
        Public ReadOnly Property Obra_nfe() As String
            Get
                Return "Obra_nfe"
            End Get
        End Property
        Public ReadOnly Property TipoContribuinteICMS_nfe() As String
            Get
                Return "TipoContribuinteICMS_nfe"
            End Get
        End Property
        Public ReadOnly Property CodTributacaoMunicipio_nfe() As String
            Get
                Return "CodTributacaoMunicipio_nfe"
            End Get
        End Property
        Public ReadOnly Property CEIObra_nfe() As String
            Get
                Return "CEIObra_nfe"
            End Get
        End Property
        Public ReadOnly Property Origem_nfe() As String
            Get
                Return "Origem_nfe"
            End Get
        End Property
        Public ReadOnly Property RatearImpostosRetidos_nfe() As String
            Get
                Return "RatearImpostosRetidos_nfe"
            End Get
        End Property
        Public ReadOnly Property CodigoTnrr_nfe() As String
            Get
                Return "CodigoTnrr_nfe"
            End Get
        End Property
        Public ReadOnly Property PgtoPremiacaoREINF_nfe() As String
            Get
                Return "PgtoPremiacaoREINF_nfe"
            End Get
        End Property
        Public ReadOnly Property DataSorteioREINF_nfe() As String
            Get
                Return "DataSorteioREINF_nfe"
            End Get
        End Property
        Public ReadOnly Property ValorPremioREINF_nfe() As String
            Get
                Return "ValorPremioREINF_nfe"
            End Get
        End Property
        Public ReadOnly Property CodigoNbs_nfe() As String
            Get
                Return "CodigoNbs_nfe"
            End Get
        End Property
        Public ReadOnly Property FinalidadeNFe_nfe() As String
            Get
                Return "FinalidadeNFe_nfe"
            End Get
        End Property
        Public ReadOnly Property TipoDebito_nfe() As String
            Get
                Return "TipoDebito_nfe"
            End Get
        End Property
        Public ReadOnly Property TipoCredito_nfe() As String
            Get
                Return "TipoCredito_nfe"
            End Get
        End Property
        ''' <summary>
        ''' STCBS_nfe, NumSTCBS_nfe, ClassTribCBS_nfe and NumCTCBS_nfe are close in spelling but do
        ''' not follow one derivation pattern. When adding a column, copy its name exactly rather
        ''' than building it from a neighbour.
        ''' </summary>
        Public ReadOnly Property STCBS_nfe() As String
            Get
                Return "STCBS_nfe"
            End Get
        End Property
        Public ReadOnly Property NumSTCBS_nfe() As String
            Get
                Return "NumSTCBS_nfe"
            End Get
        End Property
        Public ReadOnly Property ClassTribCBS_nfe() As String
            Get
                Return "ClassTribCBS_nfe"
            End Get
        End Property
        Public ReadOnly Property NumCTCBS_nfe() As String
            Get
                Return "NumCTCBS_nfe"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' ComVisible(False) keeps ColumnNames out of any COM type export, even if the assembly itself
    ''' is COM-visible. Because its members are Const, their text is compiled into each calling
    ''' assembly, so changing a value requires those callers to be rebuilt.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' The constants run from Empresa_nfe through NumCTCBS_nfe. The first twenty-one, ending at
        ''' EmpresaEscr_nfe, appear in the same order as the MyFields properties, and each value
        ''' equals its constant's name.
        ''' </summary>
        Public Const Empresa_nfe As String = "Empresa_nfe"
        Public Const Serie_nfe As String = "Serie_nfe"
        Public Const CodPes_nfe As String = "CodPes_nfe"
        Public Const Especie_nfe As String = "Especie_nfe"
        Public Const NumNfAux_nfe As String = "NumNfAux_nfe"
        Public Const Usuario_nfe As String = "Usuario_nfe"
        Public Const Tipo_nfe As String = "Tipo_nfe"
        Public Const IESubst_nfe As String = "IESubst_nfe"
        Public Const DataEmis_nfe As String = "DataEmis_nfe"
        Public Const DataSaiEnt_nfe As String = "DataSaiEnt_nfe"
        Public Const PracaPgto_nfe As String = "PracaPgto_nfe"
        Public Const UfPgto_nfe As String = "UfPgto_nfe"
        Public Const ValorTotNota_nfe As String = "ValorTotNota_nfe"
        Public Const UFNf_nfe As String = "UFNf_nfe"
        Public Const Obs_nfe As String = "Obs_nfe"
        Public Const Status_nfe As String = "Status_nfe"
        Public Const CodServAux_nfe As String = "CodServAux_nfe"
        Public Const DataCad_nfe As String = "DataCad_nfe"
        Public Const UsrCadStatus_nfe As String = "UsrCadStatus_nfe"
        Public Const DataCadStatus_nfe As String = "DataCadStatus_nfe"
        Public Const EmpresaEscr_nfe As String = "EmpresaEscr_nfe"
        ''' <summary>
        ''' Num_nfe sits among constants that have no property counterpart in
        ''' NotasFiscaisEntColumnNames. It is reachable only through this class.
        ''' </summary>
        Public Const Num_nfe As String = "Num_nfe"
        Public Const EspecieAux_nfe As String = "EspecieAux_nfe"
        Public Const SerieAux_nfe As String = "SerieAux_nfe"
        Public Const NumMnf_nfe As String = "NumMnf_nfe"
        Public Const NfEletronica_nfe As String = "NfEletronica_nfe"
        Public Const NaturezaOperacaoAux_nfe As String = "NaturezaOperacaoAux_nfe"
        Public Const OptanteSimplesNacional_nfe As String = "OptanteSimplesNacional_nfe"
        Public Const SPEDPisCofins_nfe As String = "SPEDPisCofins_nfe"
        Public Const ObraRelAdm_nfe As String = "ObraRelAdm_nfe"
        Public Const NumRelAdm_nfe As String = "NumRelAdm_nfe"
        Public Const ChaveNFe_nfe As String = "ChaveNFe_nfe"
        Public Const NumCid_nfe As String = "NumCid_nfe"
        Public Const ClasseConsumo_nfe As String = "ClasseConsumo_nfe"
        Public Const TipoLigacao_nfe As String = "TipoLigacao_nfe"
        Public Const GrupoTensao_nfe As String = "GrupoTensao_nfe"
        Public Const TipoAssinante_nfe As String = "TipoAssinante_nfe"
        Public Const Anexos_nfe As String = "Anexos_nfe"
        Public Const NFePropria_nfe As String = "NFePropria_nfe"
        ''' <summary>
        ''' From NumNfle_nfe to the end, each constant has a same-named property in
        ''' NotasFiscaisEntColumnNames returning the same text. An edit to one of these lines should
        ''' be matched there.
        ''' </summary>
        Public Const NumNfle_nfe As String = "NumNfle_nfe"
        Public Const CodFisc_nfe As String = "CodFisc_nfe"
        Public Const NumCsf_nfe As String = "NumCsf_nfe"
        Public Const NumApd_nfe As String = "NumApd_nfe"
        Public Const EnviarSPEDReinf_nfe As String = "EnviarSPEDReinf_nfe"
        Public Const CodigoTtsr_nfe As String = "CodigoTtsr_nfe"
        Public Const Obra_nfe As String = "Obra_nfe"
        Public Const TipoContribuinteICMS_nfe As String = "TipoContribuinteICMS_nfe"
        Public Const CodTributacaoMunicipio_nfe As String = "CodTributacaoMunicipio_nfe"
        Public Const CEIObra_nfe As String = "CEIObra_nfe"
        Public Const Origem_nfe As String = "Origem_nfe"
        Public Const RatearImpostosRetidos_nfe As String = "RatearImpostosRetidos_nfe"
        Public Const CodigoTnrr_nfe As String = "CodigoTnrr_nfe"
        Public Const PgtoPremiacaoREINF_nfe As String = "PgtoPremiacaoREINF_nfe"
        Public Const DataSorteioREINF_nfe As String = "DataSorteioREINF_nfe"
        Public Const ValorPremioREINF_nfe As String = "ValorPremioREINF_nfe"
        Public Const CodigoNbs_nfe As String = "CodigoNbs_nfe"
        Public Const FinalidadeNFe_nfe As String = "FinalidadeNFe_nfe"
        Public Const TipoDebito_nfe As String = "TipoDebito_nfe"
        Public Const TipoCredito_nfe As String = "TipoCredito_nfe"
        ''' <summary>
        ''' The four CBS-related constants close the list and mirror the last four properties of
        ''' NotasFiscaisEntColumnNames in the same order.
        ''' </summary>
        Public Const STCBS_nfe As String = "STCBS_nfe"
        Public Const NumSTCBS_nfe As String = "NumSTCBS_nfe"
        Public Const ClassTribCBS_nfe As String = "ClassTribCBS_nfe"
        Public Const NumCTCBS_nfe As String = "NumCTCBS_nfe"
    End Class

    Partial Private Class MyFields
        ''' <summary>
        ''' MyFields is private to _NotasFiscaisEnt, so only this class can read or set these slots.
        ''' Each auto-property starts as Nothing until assigned, and reading a member of an
        ''' unassigned one fails with a null reference. The property names repeat the ColumnNames
        ''' constants Empresa_nfe through EmpresaEscr_nfe, one property per constant in the same
        ''' order.
        ''' </summary>
        Public Property Empresa_nfe As UAUADODB.Field
        Public Property Serie_nfe As UAUADODB.Field
        Public Property CodPes_nfe As UAUADODB.Field
        Public Property Especie_nfe As UAUADODB.Field
        Public Property NumNfAux_nfe As UAUADODB.Field
        Public Property Usuario_nfe As UAUADODB.Field
        Public Property Tipo_nfe As UAUADODB.Field
        Public Property IESubst_nfe As UAUADODB.Field
        Public Property DataEmis_nfe As UAUADODB.Field
        Public Property DataSaiEnt_nfe As UAUADODB.Field
        Public Property PracaPgto_nfe As UAUADODB.Field
        Public Property UfPgto_nfe As UAUADODB.Field
        Public Property ValorTotNota_nfe As UAUADODB.Field
        Public Property UFNf_nfe As UAUADODB.Field
        Public Property Obs_nfe As UAUADODB.Field
        Public Property Status_nfe As UAUADODB.Field
        Public Property CodServAux_nfe As UAUADODB.Field
        Public Property DataCad_nfe As UAUADODB.Field
        Public Property UsrCadStatus_nfe As UAUADODB.Field
        Public Property DataCadStatus_nfe As UAUADODB.Field
        ''' <summary>
        ''' EmpresaEscr_nfe ends the set at the twenty-first ColumnNames constant. A field added
        ''' here should keep its name equal to its column constant so the two lists stay aligned.
        ''' </summary>
        Public Property EmpresaEscr_nfe As UAUADODB.Field

    End Class

End Class
