' Holds one note record of fifty-three values, each behind an overridable property over a
' protected field, plus a column-names object cached per instance. Callers fill it either with the
' empty constructor followed by property assignments, or with the full constructor, which passes
' every argument through its setter in parameter order. Twelve fields are nullable while their
' properties are not, so each of those must be assigned before its property is read; the full
' constructor assigns all of them. No property validates, trims or cross-checks anything, such as
' date order or totals.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' With fifty-three properties plus ColumnNames, this AutoDual interface follows declaration order,
''' so any added, removed or reordered member changes what early-bound COM clients were built
''' against.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class NotasFiscaisInfo
    Inherits Info

    ''' <summary>
    ''' Leaves the twelve nullable fields as Nothing. The other numbers start at 0, the booleans at
    ''' False and the strings at Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' All fifty-three arguments are matched by position. Many neighbours share a type (String,
    ''' Int16, Integer, Boolean), so swapping two of them still compiles and silently stores each
    ''' value in the other property. Each argument goes through its overridable setter, so subclass
    ''' overrides run here.
    ''' </summary>
    Public Sub New(ByVal Empresa_nf As Int16, ByVal Serie_nf As String, ByVal Tipo_nf As Int16, ByVal Status_nf As Int16, ByVal IESubst_nf As String, ByVal DataEmis_nf As DateTime, ByVal DataSaiEnt_nf As DateTime, ByVal CodPes_nf As Integer, ByVal PracaPgto_nf As String, ByVal UfPgto_nf As String, ByVal ValorTotNota_nf As Double, ByVal Especie_nf As String, ByVal Usuario_nf As String, ByVal Obs_nf As String, ByVal CondPgto_nf As String, ByVal CodFisc_nf As String, ByVal CodServAux_nf As String, ByVal DataCad_nf As DateTime, ByVal EmpresaEscr_nf As Int16, ByVal Num_nf As Integer, ByVal NumCid_nf As Integer, ByVal NumNfAux_nf As String, ByVal NfEletronica_nf As Boolean, ByVal IndPag_nf As Byte, ByVal CNAE_nf As String, ByVal RetiradaDif_nf As Boolean, ByVal EntregaDif_nf As Boolean, ByVal EspecieAux_nf As String, ByVal SerieAux_nf As String, ByVal SituacaoAux_nf As String, ByVal NumFinalAux_nf As String, ByVal NumPagLivroAux_nf As String, ByVal ObejtoIsentoAux_nf As String, ByVal NumMnf_nf As Integer, ByVal NaturezaOperacaoAux_nf As String, ByVal NumRPS_nf As String, ByVal Estrangeiro_nf As Boolean, ByVal SPEDPisCofins_nf As Boolean, ByVal NumNfle_nf As Integer, ByVal IncidenciaTributaria_nf As Int16, ByVal NumRPSPrefeitura_nf As String,
                   ByVal NumCsf_nf As Integer, ByVal EnviarSPEDReinf_nf As Boolean, ByVal CodigoTtsr_nf As String, ByVal Obra_nf As String, ByVal MeioPagamento_nf As String, ByVal TipoContribuinteICMS_nf As Byte, ByVal ConsumidorFinal_nf As Boolean, ByVal DescrMeioPagamento_nf As String, ByVal Origem_nf As Byte, ByVal CodigoNbs_nf As String, ByVal CodigoTctn_nf As String, ByVal CodPesIntermediario_nf As Integer)
        Me.Empresa_nf = Empresa_nf
        Me.Serie_nf = Serie_nf
        Me.Tipo_nf = Tipo_nf
        Me.Status_nf = Status_nf
        Me.IESubst_nf = IESubst_nf
        Me.DataEmis_nf = DataEmis_nf
        Me.DataSaiEnt_nf = DataSaiEnt_nf
        Me.CodPes_nf = CodPes_nf
        Me.PracaPgto_nf = PracaPgto_nf
        Me.UfPgto_nf = UfPgto_nf
        Me.ValorTotNota_nf = ValorTotNota_nf
        Me.Especie_nf = Especie_nf
        Me.Usuario_nf = Usuario_nf
        Me.Obs_nf = Obs_nf
        Me.CondPgto_nf = CondPgto_nf
        Me.CodFisc_nf = CodFisc_nf
        Me.CodServAux_nf = CodServAux_nf
        Me.DataCad_nf = DataCad_nf
        Me.EmpresaEscr_nf = EmpresaEscr_nf
        Me.Num_nf = Num_nf
        Me.NumCid_nf = NumCid_nf
        Me.NumNfAux_nf = NumNfAux_nf
        Me.NfEletronica_nf = NfEletronica_nf
        Me.IndPag_nf = IndPag_nf
        Me.CNAE_nf = CNAE_nf
        Me.RetiradaDif_nf = RetiradaDif_nf
        Me.EntregaDif_nf = EntregaDif_nf
        Me.EspecieAux_nf = EspecieAux_nf
        Me.SerieAux_nf = SerieAux_nf
        Me.SituacaoAux_nf = SituacaoAux_nf
        Me.NumFinalAux_nf = NumFinalAux_nf
        Me.NumPagLivroAux_nf = NumPagLivroAux_nf
        Me.ObejtoIsentoAux_nf = ObejtoIsentoAux_nf
        Me.NumMnf_nf = NumMnf_nf
        Me.NaturezaOperacaoAux_nf = NaturezaOperacaoAux_nf
        Me.NumRPS_nf = NumRPS_nf
        Me.Estrangeiro_nf = Estrangeiro_nf
        Me.SPEDPisCofins_nf = SPEDPisCofins_nf
        Me.NumNfle_nf = NumNfle_nf
        Me.IncidenciaTributaria_nf = IncidenciaTributaria_nf
        Me.NumRPSPrefeitura_nf = NumRPSPrefeitura_nf
        Me.NumCsf_nf = NumCsf_nf
        Me.EnviarSPEDReinf_nf = EnviarSPEDReinf_nf
        Me.CodigoTtsr_nf = CodigoTtsr_nf
        Me.Obra_nf = Obra_nf
        Me.MeioPagamento_nf = MeioPagamento_nf
        Me.TipoContribuinteICMS_nf = TipoContribuinteICMS_nf
        Me.ConsumidorFinal_nf = ConsumidorFinal_nf
        Me.DescrMeioPagamento_nf = DescrMeioPagamento_nf
        Me.Origem_nf = Origem_nf
        Me.CodigoNbs_nf = CodigoNbs_nf
        Me.CodigoTctn_nf = CodigoTctn_nf
        Me.CodPesIntermediario_nf = CodPesIntermediario_nf
    End Sub

    ''' <summary>
    ''' Empresa_nf and EmpresaEscr_nf are separate Int16 values, and nothing here keeps them equal.
    ''' </summary>
    Protected _Empresa_nf As Int16
    Public Overridable Property Empresa_nf() As Int16
        Get
            Return _Empresa_nf
        End Get
        Set(ByVal value As Int16)
            _Empresa_nf = value
        End Set
    End Property

    Protected _Serie_nf As String
    Public Overridable Property Serie_nf() As String
        Get
            Return _Serie_nf
        End Get
        Set(ByVal value As String)
            _Serie_nf = value
        End Set
    End Property

    Protected _Tipo_nf As Int16
    Public Overridable Property Tipo_nf() As Int16
        Get
            Return _Tipo_nf
        End Get
        Set(ByVal value As Int16)
            _Tipo_nf = value
        End Set
    End Property

    ''' <summary>
    ''' Status_nf is the first of twelve nullable fields behind plain properties. The setter only
    ''' ever stores a real value, and reading while the field is still Nothing throws
    ''' InvalidOperationException when it is converted back to Int16.
    ''' </summary>
    Protected _Status_nf As Int16?
    Public Overridable Property Status_nf() As Int16
        Get
            Return _Status_nf
        End Get
        Set(ByVal value As Int16)
            _Status_nf = value
        End Set
    End Property

    Protected _IESubst_nf As String
    Public Overridable Property IESubst_nf() As String
        Get
            Return _IESubst_nf
        End Get
        Set(ByVal value As String)
            _IESubst_nf = value
        End Set
    End Property

    ''' <summary>
    ''' DataEmis_nf, DataSaiEnt_nf and DataCad_nf are all nullable, and no ordering between them is
    ''' enforced, so an exit date earlier than the issue date is accepted.
    ''' </summary>
    Protected _DataEmis_nf As DateTime?
    Public Overridable Property DataEmis_nf() As DateTime
        Get
            Return _DataEmis_nf
        End Get
        Set(ByVal value As DateTime)
            _DataEmis_nf = value
        End Set
    End Property

    Protected _DataSaiEnt_nf As DateTime?
    Public Overridable Property DataSaiEnt_nf() As DateTime
        Get
            Return _DataSaiEnt_nf
        End Get
        Set(ByVal value As DateTime)
            _DataSaiEnt_nf = value
        End Set
    End Property

    ''' <summary>
    ''' CodPes_nf and CodPesIntermediario_nf are independent nullable Integers, and neither is
    ''' checked against the other.
    ''' </summary>
    Protected _CodPes_nf As Integer?
    Public Overridable Property CodPes_nf() As Integer
        Get
            Return _CodPes_nf
        End Get
        Set(ByVal value As Integer)
            _CodPes_nf = value
        End Set
    End Property

    Protected _PracaPgto_nf As String
    Public Overridable Property PracaPgto_nf() As String
        Get
            Return _PracaPgto_nf
        End Get
        Set(ByVal value As String)
            _PracaPgto_nf = value
        End Set
    End Property

    Protected _UfPgto_nf As String
    Public Overridable Property UfPgto_nf() As String
        Get
            Return _UfPgto_nf
        End Get
        Set(ByVal value As String)
            _UfPgto_nf = value
        End Set
    End Property

    ''' <summary>
    ''' The total is a nullable Double. Once set, 0 is a stored value distinct from Nothing, but the
    ''' property cannot report the unset state and throws on the read instead.
    ''' </summary>
    Protected _ValorTotNota_nf As Double?
    Public Overridable Property ValorTotNota_nf() As Double
        Get
            Return _ValorTotNota_nf
        End Get
        Set(ByVal value As Double)
            _ValorTotNota_nf = value
        End Set
    End Property

    Protected _Especie_nf As String
    Public Overridable Property Especie_nf() As String
        Get
            Return _Especie_nf
        End Get
        Set(ByVal value As String)
            _Especie_nf = value
        End Set
    End Property

    Protected _Usuario_nf As String
    Public Overridable Property Usuario_nf() As String
        Get
            Return _Usuario_nf
        End Get
        Set(ByVal value As String)
            _Usuario_nf = value
        End Set
    End Property

    Protected _Obs_nf As String
    Public Overridable Property Obs_nf() As String
        Get
            Return _Obs_nf
        End Get
        Set(ByVal value As String)
            _Obs_nf = value
        End Set
    End Property

    Protected _CondPgto_nf As String
    Public Overridable Property CondPgto_nf() As String
        Get
            Return _CondPgto_nf
        End Get
        Set(ByVal value As String)
            _CondPgto_nf = value
        End Set
    End Property

    Protected _CodFisc_nf As String
    Public Overridable Property CodFisc_nf() As String
        Get
            Return _CodFisc_nf
        End Get
        Set(ByVal value As String)
            _CodFisc_nf = value
        End Set
    End Property

    Protected _CodServAux_nf As String
    Public Overridable Property CodServAux_nf() As String
        Get
            Return _CodServAux_nf
        End Get
        Set(ByVal value As String)
            _CodServAux_nf = value
        End Set
    End Property

    ''' <summary>
    ''' DataCad_nf is also nullable and is not filled in automatically; the caller supplies it like
    ''' any other value.
    ''' </summary>
    Protected _DataCad_nf As DateTime?
    Public Overridable Property DataCad_nf() As DateTime
        Get
            Return _DataCad_nf
        End Get
        Set(ByVal value As DateTime)
            _DataCad_nf = value
        End Set
    End Property

    Protected _EmpresaEscr_nf As Int16
    Public Overridable Property EmpresaEscr_nf() As Int16
        Get
            Return _EmpresaEscr_nf
        End Get
        Set(ByVal value As Int16)
            _EmpresaEscr_nf = value
        End Set
    End Property

    ''' <summary>
    ''' Num_nf is a plain Integer, so unlike NumCid_nf, NumMnf_nf, NumNfle_nf or NumCsf_nf it reads
    ''' 0 before being set.
    ''' </summary>
    Protected _Num_nf As Integer
    Public Overridable Property Num_nf() As Integer
        Get
            Return _Num_nf
        End Get
        Set(ByVal value As Integer)
            _Num_nf = value
        End Set
    End Property

    ''' <summary>
    ''' NumCid_nf is a nullable Integer and needs a value before its property is read.
    ''' </summary>
    Protected _NumCid_nf As Integer?
    Public Overridable Property NumCid_nf() As Integer
        Get
            Return _NumCid_nf
        End Get
        Set(ByVal value As Integer)
            _NumCid_nf = value
        End Set
    End Property

    Protected _NumNfAux_nf As String
    Public Overridable Property NumNfAux_nf() As String
        Get
            Return _NumNfAux_nf
        End Get
        Set(ByVal value As String)
            _NumNfAux_nf = value
        End Set
    End Property

    ''' <summary>
    ''' NfEletronica_nf is the only nullable Boolean. RetiradaDif_nf, EntregaDif_nf, Estrangeiro_nf,
    ''' SPEDPisCofins_nf, EnviarSPEDReinf_nf and ConsumidorFinal_nf are plain Booleans that read
    ''' False until set.
    ''' </summary>
    Protected _NfEletronica_nf As Boolean?
    Public Overridable Property NfEletronica_nf() As Boolean
        Get
            Return _NfEletronica_nf
        End Get
        Set(ByVal value As Boolean)
            _NfEletronica_nf = value
        End Set
    End Property

    ''' <summary>
    ''' A plain Byte with no range check, so any value from 0 to 255 is kept and it reads 0 until
    ''' set.
    ''' </summary>
    Protected _IndPag_nf As Byte
    Public Overridable Property IndPag_nf() As Byte
        Get
            Return _IndPag_nf
        End Get
        Set(ByVal value As Byte)
            _IndPag_nf = value
        End Set
    End Property

    Protected _CNAE_nf As String
    Public Overridable Property CNAE_nf() As String
        Get
            Return _CNAE_nf
        End Get
        Set(ByVal value As String)
            _CNAE_nf = value
        End Set
    End Property

    Protected _RetiradaDif_nf As Boolean
    Public Overridable Property RetiradaDif_nf() As Boolean
        Get
            Return _RetiradaDif_nf
        End Get
        Set(ByVal value As Boolean)
            _RetiradaDif_nf = value
        End Set
    End Property

    Protected _EntregaDif_nf As Boolean
    Public Overridable Property EntregaDif_nf() As Boolean
        Get
            Return _EntregaDif_nf
        End Get
        Set(ByVal value As Boolean)
            _EntregaDif_nf = value
        End Set
    End Property

    ''' <summary>
    ''' The Aux strings are stored as given and are independent of Especie_nf, Serie_nf and
    ''' NumNfAux_nf; setting one does not change the other.
    ''' </summary>
    Protected _EspecieAux_nf As String
    Public Overridable Property EspecieAux_nf() As String
        Get
            Return _EspecieAux_nf
        End Get
        Set(ByVal value As String)
            _EspecieAux_nf = value
        End Set
    End Property

    Protected _SerieAux_nf As String
    Public Overridable Property SerieAux_nf() As String
        Get
            Return _SerieAux_nf
        End Get
        Set(ByVal value As String)
            _SerieAux_nf = value
        End Set
    End Property

    Protected _SituacaoAux_nf As String
    Public Overridable Property SituacaoAux_nf() As String
        Get
            Return _SituacaoAux_nf
        End Get
        Set(ByVal value As String)
            _SituacaoAux_nf = value
        End Set
    End Property

    Protected _NumFinalAux_nf As String
    Public Overridable Property NumFinalAux_nf() As String
        Get
            Return _NumFinalAux_nf
        End Get
        Set(ByVal value As String)
            _NumFinalAux_nf = value
        End Set
    End Property

    Protected _NumPagLivroAux_nf As String
    Public Overridable Property NumPagLivroAux_nf() As String
        Get
            Return _NumPagLivroAux_nf
        End Get
        Set(ByVal value As String)
            _NumPagLivroAux_nf = value
        End Set
    End Property

    ''' <summary>
    ''' The name ObejtoIsentoAux_nf is spelled the same way in the field, the property and the
    ''' constructor parameter; renaming it changes a public .NET and COM member name.
    ''' </summary>
    Protected _ObejtoIsentoAux_nf As String
    Public Overridable Property ObejtoIsentoAux_nf() As String
        Get
            Return _ObejtoIsentoAux_nf
        End Get
        Set(ByVal value As String)
            _ObejtoIsentoAux_nf = value
        End Set
    End Property

    ''' <summary>
    ''' NumMnf_nf is another nullable Integer that must be set before it is read.
    ''' </summary>
    Protected _NumMnf_nf As Integer?
    Public Overridable Property NumMnf_nf() As Integer
        Get
            Return _NumMnf_nf
        End Get
        Set(ByVal value As Integer)
            _NumMnf_nf = value
        End Set
    End Property

    Protected _NaturezaOperacaoAux_nf As String
    Public Overridable Property NaturezaOperacaoAux_nf() As String
        Get
            Return _NaturezaOperacaoAux_nf
        End Get
        Set(ByVal value As String)
            _NaturezaOperacaoAux_nf = value
        End Set
    End Property

    ''' <summary>
    ''' NumRPS_nf and NumRPSPrefeitura_nf are separate strings, and nothing here links or compares
    ''' them.
    ''' </summary>
    Protected _NumRPS_nf As String
    Public Overridable Property NumRPS_nf() As String
        Get
            Return _NumRPS_nf
        End Get
        Set(ByVal value As String)
            _NumRPS_nf = value
        End Set
    End Property

    Protected _Estrangeiro_nf As Boolean
    Public Overridable Property Estrangeiro_nf() As Boolean
        Get
            Return _Estrangeiro_nf
        End Get
        Set(ByVal value As Boolean)
            _Estrangeiro_nf = value
        End Set
    End Property

    Protected _SPEDPisCofins_nf As Boolean
    Public Overridable Property SPEDPisCofins_nf() As Boolean
        Get
            Return _SPEDPisCofins_nf
        End Get
        Set(ByVal value As Boolean)
            _SPEDPisCofins_nf = value
        End Set
    End Property

    ''' <summary>
    ''' NumNfle_nf is another nullable Integer under the same set-before-read rule.
    ''' </summary>
    Protected _NumNfle_nf As Integer?
    Public Overridable Property NumNfle_nf() As Integer
        Get
            Return _NumNfle_nf
        End Get
        Set(ByVal value As Integer)
            _NumNfle_nf = value
        End Set
    End Property

    ''' <summary>
    ''' A plain Int16, so it reads 0 until set.
    ''' </summary>
    Protected _IncidenciaTributaria_nf As Int16
    Public Overridable Property IncidenciaTributaria_nf() As Int16
        Get
            Return _IncidenciaTributaria_nf
        End Get
        Set(ByVal value As Int16)
            _IncidenciaTributaria_nf = value
        End Set
    End Property

    Protected _NumRPSPrefeitura_nf As String
    Public Overridable Property NumRPSPrefeitura_nf() As String
        Get
            Return _NumRPSPrefeitura_nf
        End Get
        Set(ByVal value As String)
            _NumRPSPrefeitura_nf = value
        End Set
    End Property

    ''' <summary>
    ''' NumCsf_nf is another nullable Integer under the same set-before-read rule.
    ''' </summary>
    Protected _NumCsf_nf As Integer?
    Public Overridable Property NumCsf_nf() As Integer
        Get
            Return _NumCsf_nf
        End Get
        Set(ByVal value As Integer)
            _NumCsf_nf = value
        End Set
    End Property

    Protected _EnviarSPEDReinf_nf As Boolean
    Public Overridable Property EnviarSPEDReinf_nf() As Boolean
        Get
            Return _EnviarSPEDReinf_nf
        End Get
        Set(ByVal value As Boolean)
            _EnviarSPEDReinf_nf = value
        End Set
    End Property

    Protected _CodigoTtsr_nf As String
    Public Overridable Property CodigoTtsr_nf() As String
        Get
            Return _CodigoTtsr_nf
        End Get
        Set(ByVal value As String)
            _CodigoTtsr_nf = value
        End Set
    End Property

    Protected _Obra_nf As String
    Public Overridable Property Obra_nf() As String
        Get
            Return _Obra_nf
        End Get
        Set(ByVal value As String)
            _Obra_nf = value
        End Set
    End Property

    Protected _MeioPagamento_nf As String
    Public Overridable Property MeioPagamento_nf() As String
        Get
            Return _MeioPagamento_nf
        End Get
        Set(ByVal value As String)
            _MeioPagamento_nf = value
        End Set
    End Property

    ''' <summary>
    ''' TipoContribuinteICMS_nf and Origem_nf are Bytes with no range check, and ConsumidorFinal_nf
    ''' is not derived from either of them.
    ''' </summary>
    Protected _TipoContribuinteICMS_nf As Byte
    Public Overridable Property TipoContribuinteICMS_nf() As Byte
        Get
            Return _TipoContribuinteICMS_nf
        End Get
        Set(ByVal value As Byte)
            _TipoContribuinteICMS_nf = value
        End Set
    End Property

    Protected _ConsumidorFinal_nf As Boolean
    Public Overridable Property ConsumidorFinal_nf() As Boolean
        Get
            Return _ConsumidorFinal_nf
        End Get
        Set(ByVal value As Boolean)
            _ConsumidorFinal_nf = value
        End Set
    End Property

    ''' <summary>
    ''' DescrMeioPagamento_nf is not derived from MeioPagamento_nf, so both must be set separately
    ''' to keep them consistent.
    ''' </summary>
    Protected _DescrMeioPagamento_nf As String
    Public Overridable Property DescrMeioPagamento_nf() As String
        Get
            Return _DescrMeioPagamento_nf
        End Get
        Set(ByVal value As String)
            _DescrMeioPagamento_nf = value
        End Set
    End Property

    Protected _Origem_nf As Byte
    Public Overridable Property Origem_nf() As Byte
        Get
            Return _Origem_nf
        End Get
        Set(ByVal value As Byte)
            _Origem_nf = value
        End Set
    End Property

    Protected _CodigoNbs_nf As String
    Public Overridable Property CodigoNbs_nf() As String
        Get
            Return _CodigoNbs_nf
        End Get
        Set(ByVal value As String)
            _CodigoNbs_nf = value
        End Set
    End Property

    Protected _CodigoTctn_nf As String
    Public Overridable Property CodigoTctn_nf() As String
        Get
            Return _CodigoTctn_nf
        End Get
        Set(ByVal value As String)
            _CodigoTctn_nf = value
        End Set
    End Property

    ''' <summary>
    ''' This is the last of the twelve nullable fields; like the others, it must be assigned before
    ''' its property is read.
    ''' </summary>
    Protected _CodPesIntermediario_nf As Integer?
    Public Overridable Property CodPesIntermediario_nf() As Integer
        Get
            Return _CodPesIntermediario_nf
        End Get
        Set(ByVal value As Integer)
            _CodPesIntermediario_nf = value
        End Set
    End Property

    ''' <summary>
    ''' ColumnNames builds its object on the first call and returns that same object to every later
    ''' call on this instance.
    ''' </summary>
    Private cco As _NotasFiscais.NotasFiscaisColumnNames
    Public Function ColumnNames() As _NotasFiscais.NotasFiscaisColumnNames
        If cco Is Nothing Then cco = New _NotasFiscais.NotasFiscaisColumnNames
        Return cco
    End Function

End Class
