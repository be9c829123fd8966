''' <summary>
''' Carries one record's values as a property bag: each public property reads and writes its own
''' private backing field, and ColumnNames builds a column-names object on first use and caches it.
''' The AutoDual attribute makes COM generate a dual interface for the class, so COM clients reach
''' the same properties as .NET code. An instance is filled either by the all-arguments constructor,
''' which routes every argument through its setter, or by the empty constructor followed by single
''' assignments. Getters backed by Nullable fields throw InvalidOperationException until assigned,
''' while strings read Nothing and plain numeric fields read zero.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class Parc_ProcInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Leaves every backing field at its default, so each property backed by a Nullable field
    ''' throws on read until code assigns it. Callers that use this constructor must set such a
    ''' property before anything reads it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Takes one argument per property and stores each through the Overridable property setter, so
    ''' an override in a derived class already runs during construction. Date, Double, Byte, Short,
    ''' Integer and Boolean parameters cannot be Nothing, so after this constructor every Nullable
    ''' field holds a value and no getter throws. A Date argument left at its default arrives as
    ''' 1/1/0001 and is stored as a real value, not as absent.
    ''' </summary>
    Public Sub New(ByVal Empresa_proc As Short, ByVal Obra_Proc As String, ByVal Num_Proc As Integer, ByVal NumParc_Proc As Short, ByVal DtVencParc_Proc As Date, ByVal DtPagParc_Proc As Date, ByVal ValorParc_Proc As Double, ByVal ProvParc_Proc As Byte, ByVal VlDocFisc_Proc As Double, ByVal StatusParc_proc As Byte, ByVal BanContParc_proc As Short, ByVal Conta_Proc As String, ByVal TipopagParc_proc As String, ByVal PrioParc_Proc As Byte, ByVal UsrConfDt_Proc As String, ByVal UsrConfVl_Proc As String, ByVal UsrConfQdade_Proc As String, ByVal UsrConfEmiss_Proc As String, ByVal Conf_Proc As String, ByVal ConfEmissao_Proc As Byte, ByVal TipoChq_Proc As String, ByVal ChqNome_Proc As String, ByVal AcrescParc_Proc As Double, ByVal DescParc_Proc As Double, ByVal DocEntreg_Proc As Byte, ByVal DataConfDt_Proc As Date, ByVal DataConfVl_Proc As Date, ByVal DataConfQdade_Proc As Date, ByVal CodigoBarra_Proc As String, ByVal StatusBoleto_Proc As Byte, ByVal Grupo_Proc As String, ByVal DocFiscal_Proc As String, ByVal ObsPag_Proc As String, ByVal ObsEntreg_Proc As String, ByVal DtDocFisc_Proc As Date, ByVal DtEnvio_Proc As Date, ByVal AgCedente_Proc As String, ByVal CodigoCedente_Proc As String, ByVal NossoNumero_Proc As String, ByVal ObraFisc_Proc As String, ByVal EndEntr_Proc As String, ByVal EndPag_Proc As String, ByVal NumReg_Proc As Short, ByVal HistLanc_Proc As String, ByVal CategMovFin_Proc As String, ByVal HistLancPago_Proc As String, ByVal ConvenioConta_Proc As String, ByVal DataAprovEmissao_proc As Date, ByVal UsrAprovEmissao_proc As String, ByVal DataInicioCorrecao_Proc As Date, ByVal IndiceReajuste_proc As String, ByVal EnviadoComoRiscoSacado_proc As Boolean, ByVal CodPesNovoBeneficiario_proc As Integer, ByVal PixCopiaCola_Proc As String, ByVal PixTxid_Proc As String)
        MyBase.New()

        ' Me. is required because each parameter has the same name as its property. Without it,
        ' the parameter would be assigned to itself and the property would stay at its default.
        Me.Empresa_proc = Empresa_proc
        Me.Obra_Proc = Obra_Proc
        Me.Num_Proc = Num_Proc
        Me.NumParc_Proc = NumParc_Proc
        Me.DtVencParc_Proc = DtVencParc_Proc
        Me.DtPagParc_Proc = DtPagParc_Proc
        Me.ValorParc_Proc = ValorParc_Proc
        Me.ProvParc_Proc = ProvParc_Proc
        Me.VlDocFisc_Proc = VlDocFisc_Proc
        Me.StatusParc_proc = StatusParc_proc
        Me.BanContParc_proc = BanContParc_proc
        Me.Conta_Proc = Conta_Proc
        Me.TipopagParc_proc = TipopagParc_proc
        Me.PrioParc_Proc = PrioParc_Proc
        Me.UsrConfDt_Proc = UsrConfDt_Proc
        Me.UsrConfVl_Proc = UsrConfVl_Proc
        Me.UsrConfQdade_Proc = UsrConfQdade_Proc
        Me.UsrConfEmiss_Proc = UsrConfEmiss_Proc
        Me.Conf_Proc = Conf_Proc
        Me.ConfEmissao_Proc = ConfEmissao_Proc
        Me.TipoChq_Proc = TipoChq_Proc
        Me.ChqNome_Proc = ChqNome_Proc
        Me.AcrescParc_Proc = AcrescParc_Proc
        Me.DescParc_Proc = DescParc_Proc
        Me.DocEntreg_Proc = DocEntreg_Proc
        Me.DataConfDt_Proc = DataConfDt_Proc
        Me.DataConfVl_Proc = DataConfVl_Proc
        Me.DataConfQdade_Proc = DataConfQdade_Proc
        Me.CodigoBarra_Proc = CodigoBarra_Proc
        Me.StatusBoleto_Proc = StatusBoleto_Proc
        Me.Grupo_Proc = Grupo_Proc
        Me.DocFiscal_Proc = DocFiscal_Proc
        Me.ObsPag_Proc = ObsPag_Proc
        Me.ObsEntreg_Proc = ObsEntreg_Proc
        Me.DtDocFisc_Proc = DtDocFisc_Proc
        Me.DtEnvio_Proc = DtEnvio_Proc
        Me.AgCedente_Proc = AgCedente_Proc
        Me.CodigoCedente_Proc = CodigoCedente_Proc
        Me.NossoNumero_Proc = NossoNumero_Proc
        Me.ObraFisc_Proc = ObraFisc_Proc
        Me.EndEntr_Proc = EndEntr_Proc
        Me.EndPag_Proc = EndPag_Proc
        Me.NumReg_Proc = NumReg_Proc
        Me.HistLanc_Proc = HistLanc_Proc
        Me.CategMovFin_Proc = CategMovFin_Proc
        Me.HistLancPago_Proc = HistLancPago_Proc
        Me.ConvenioConta_Proc = ConvenioConta_Proc
        Me.DataAprovEmissao_proc = DataAprovEmissao_proc
        Me.UsrAprovEmissao_proc = UsrAprovEmissao_proc
        Me.DataInicioCorrecao_Proc = DataInicioCorrecao_Proc
        Me.IndiceReajuste_proc = IndiceReajuste_proc
        Me.EnviadoComoRiscoSacado_proc = EnviadoComoRiscoSacado_proc
        Me.CodPesNovoBeneficiario_proc = CodPesNovoBeneficiario_proc
        Me.PixCopiaCola_Proc = PixCopiaCola_Proc
        Me.PixTxid_Proc = PixTxid_Proc
    End Sub

    ''' <summary>
    ''' Plain Short rather than Nullable, so an unassigned instance reads 0 here. Zero and never-set
    ''' cannot be told apart.
    ''' </summary>
    Private _Empresa_proc As Short
    Public Overridable Property Empresa_proc() As Short
        Get
            Return _Empresa_proc
        End Get
        Set
            _Empresa_proc = value
        End Set
    End Property

    ''' <summary>
    ''' String fields start as Nothing and the getter returns whatever was stored, Nothing and empty
    ''' strings included, with no trimming or checks.
    ''' </summary>
    Private _Obra_Proc As String
    Public Overridable Property Obra_Proc() As String
        Get
            Return _Obra_Proc
        End Get
        Set
            _Obra_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Integer, so this property reads 0 on an object made by the empty constructor instead
    ''' of throwing like the Nullable-backed ones below.
    ''' </summary>
    Private _Num_Proc As Integer
    Public Overridable Property Num_Proc() As Integer
        Get
            Return _Num_Proc
        End Get
        Set
            _Num_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' Also a plain Short: reads 0 when unset, unlike NumReg_Proc, whose backing field is Nullable.
    ''' </summary>
    Private _NumParc_Proc As Short
    Public Overridable Property NumParc_Proc() As Short
        Get
            Return _NumParc_Proc
        End Get
        Set
            _NumParc_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable backing field: the getter's .Value throws InvalidOperationException while it is
    ''' Nothing. The setter receives a plain Date, so once assigned the field always has a value and
    ''' cannot be reset to Nothing through this property.
    ''' </summary>
    Private _DtVencParc_Proc As Nullable(Of Date)
    Public Overridable Property DtVencParc_Proc() As Date
        Get
            ' Example: New Parc_ProcInfo() followed by a read of DtVencParc_Proc throws. After any
            ' assignment, the same read returns the stored Date.
            Return _DtVencParc_Proc.Value
        End Get
        Set
            _DtVencParc_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' The property exposes no HasValue check, so a caller holding an object whose pay date was
    ''' never assigned must avoid this getter or set the property first.
    ''' </summary>
    Private _DtPagParc_Proc As Nullable(Of Date)
    Public Overridable Property DtPagParc_Proc() As Date
        Get
            Return _DtPagParc_Proc.Value
        End Get
        Set
            _DtPagParc_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' A stored 0.0 reads back as 0.0, while an unset value throws. The Nullable field is what
    ''' separates a zero amount from a missing one.
    ''' </summary>
    Private _ValorParc_Proc As Nullable(Of Double)
    Public Overridable Property ValorParc_Proc() As Double
        Get
            Return _ValorParc_Proc.Value
        End Get
        Set
            _ValorParc_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' Byte values go from 0 to 255. Anything outside that range fails when it is converted to Byte
    ''' before the setter runs, and nothing reaches the field.
    ''' </summary>
    Private _ProvParc_Proc As Nullable(Of Byte)
    Public Overridable Property ProvParc_Proc() As Byte
        Get
            Return _ProvParc_Proc.Value
        End Get
        Set
            _ProvParc_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' Same Nullable pattern as ValorParc_Proc: it throws until assigned and then always returns
    ''' the last Double stored.
    ''' </summary>
    Private _VlDocFisc_Proc As Nullable(Of Double)
    Public Overridable Property VlDocFisc_Proc() As Double
        Get
            Return _VlDocFisc_Proc.Value
        End Get
        Set
            _VlDocFisc_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Byte: reads throw until set. Neither accessor restricts which of the 0 to 255
    ''' values may be stored.
    ''' </summary>
    Private _StatusParc_proc As Nullable(Of Byte)
    Public Overridable Property StatusParc_proc() As Byte
        Get
            Return _StatusParc_proc.Value
        End Get
        Set
            _StatusParc_proc = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Short in the range -32768 to 32767, throwing on read until assigned.
    ''' </summary>
    Private _BanContParc_proc As Nullable(Of Short)
    Public Overridable Property BanContParc_proc() As Short
        Get
            Return _BanContParc_proc.Value
        End Get
        Set
            _BanContParc_proc = value
        End Set
    End Property

    Private _Conta_Proc As String
    Public Overridable Property Conta_Proc() As String
        Get
            Return _Conta_Proc
        End Get
        Set
            _Conta_Proc = value
        End Set
    End Property

    Private _TipopagParc_proc As String
    Public Overridable Property TipopagParc_proc() As String
        Get
            Return _TipopagParc_proc
        End Get
        Set
            _TipopagParc_proc = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Byte: an object filled property by property must set this before it is read.
    ''' </summary>
    Private _PrioParc_Proc As Nullable(Of Byte)
    Public Overridable Property PrioParc_Proc() As Byte
        Get
            Return _PrioParc_Proc.Value
        End Get
        Set
            _PrioParc_Proc = value
        End Set
    End Property

    Private _UsrConfDt_Proc As String
    Public Overridable Property UsrConfDt_Proc() As String
        Get
            Return _UsrConfDt_Proc
        End Get
        Set
            _UsrConfDt_Proc = value
        End Set
    End Property

    Private _UsrConfVl_Proc As String
    Public Overridable Property UsrConfVl_Proc() As String
        Get
            Return _UsrConfVl_Proc
        End Get
        Set
            _UsrConfVl_Proc = value
        End Set
    End Property

    Private _UsrConfQdade_Proc As String
    Public Overridable Property UsrConfQdade_Proc() As String
        Get
            Return _UsrConfQdade_Proc
        End Get
        Set
            _UsrConfQdade_Proc = value
        End Set
    End Property

    Private _UsrConfEmiss_Proc As String
    Public Overridable Property UsrConfEmiss_Proc() As String
        Get
            Return _UsrConfEmiss_Proc
        End Get
        Set
            _UsrConfEmiss_Proc = value
        End Set
    End Property

    Private _Conf_Proc As String
    Public Overridable Property Conf_Proc() As String
        Get
            Return _Conf_Proc
        End Get
        Set
            _Conf_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike DocEntreg_Proc, this Byte is Nullable-backed, so it throws rather than reading 0 when
    ''' never assigned.
    ''' </summary>
    Private _ConfEmissao_Proc As Nullable(Of Byte)
    Public Overridable Property ConfEmissao_Proc() As Byte
        Get
            Return _ConfEmissao_Proc.Value
        End Get
        Set
            _ConfEmissao_Proc = value
        End Set
    End Property

    Private _TipoChq_Proc As String
    Public Overridable Property TipoChq_Proc() As String
        Get
            Return _TipoChq_Proc
        End Get
        Set
            _TipoChq_Proc = value
        End Set
    End Property

    Private _ChqNome_Proc As String
    Public Overridable Property ChqNome_Proc() As String
        Get
            Return _ChqNome_Proc
        End Get
        Set
            _ChqNome_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' Holds whatever Double is assigned, negative values included, because neither accessor
    ''' validates. It throws on read until set.
    ''' </summary>
    Private _AcrescParc_Proc As Nullable(Of Double)
    Public Overridable Property AcrescParc_Proc() As Double
        Get
            Return _AcrescParc_Proc.Value
        End Get
        Set
            _AcrescParc_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' Same behaviour as AcrescParc_Proc: Nullable Double, no validation, throws until assigned.
    ''' </summary>
    Private _DescParc_Proc As Nullable(Of Double)
    Public Overridable Property DescParc_Proc() As Double
        Get
            Return _DescParc_Proc.Value
        End Get
        Set
            _DescParc_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Byte, not Nullable, so it reads 0 by default while the Byte properties around it throw
    ''' when unset.
    ''' </summary>
    Private _DocEntreg_Proc As Byte
    Public Overridable Property DocEntreg_Proc() As Byte
        Get
            Return _DocEntreg_Proc
        End Get
        Set
            _DocEntreg_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' This and the next two date properties share one rule: reading throws until a Date is
    ''' assigned, and after that always returns it.
    ''' </summary>
    Private _DataConfDt_Proc As Nullable(Of Date)
    Public Overridable Property DataConfDt_Proc() As Date
        Get
            Return _DataConfDt_Proc.Value
        End Get
        Set
            _DataConfDt_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Date, so a missing value throws instead of silently reading 1/1/0001.
    ''' </summary>
    Private _DataConfVl_Proc As Nullable(Of Date)
    Public Overridable Property DataConfVl_Proc() As Date
        Get
            Return _DataConfVl_Proc.Value
        End Get
        Set
            _DataConfVl_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Date, throwing until set, like DataConfDt_Proc.
    ''' </summary>
    Private _DataConfQdade_Proc As Nullable(Of Date)
    Public Overridable Property DataConfQdade_Proc() As Date
        Get
            Return _DataConfQdade_Proc.Value
        End Get
        Set
            _DataConfQdade_Proc = value
        End Set
    End Property

    Private _CodigoBarra_Proc As String
    Public Overridable Property CodigoBarra_Proc() As String
        Get
            Return _CodigoBarra_Proc
        End Get
        Set
            _CodigoBarra_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Byte, throwing until assigned.
    ''' </summary>
    Private _StatusBoleto_Proc As Nullable(Of Byte)
    Public Overridable Property StatusBoleto_Proc() As Byte
        Get
            Return _StatusBoleto_Proc.Value
        End Get
        Set
            _StatusBoleto_Proc = value
        End Set
    End Property

    Private _Grupo_Proc As String
    Public Overridable Property Grupo_Proc() As String
        Get
            Return _Grupo_Proc
        End Get
        Set
            _Grupo_Proc = value
        End Set
    End Property

    Private _DocFiscal_Proc As String
    Public Overridable Property DocFiscal_Proc() As String
        Get
            Return _DocFiscal_Proc
        End Get
        Set
            _DocFiscal_Proc = value
        End Set
    End Property

    Private _ObsPag_Proc As String
    Public Overridable Property ObsPag_Proc() As String
        Get
            Return _ObsPag_Proc
        End Get
        Set
            _ObsPag_Proc = value
        End Set
    End Property

    Private _ObsEntreg_Proc As String
    Public Overridable Property ObsEntreg_Proc() As String
        Get
            Return _ObsEntreg_Proc
        End Get
        Set
            _ObsEntreg_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Date, readable only after assignment.
    ''' </summary>
    Private _DtDocFisc_Proc As Nullable(Of Date)
    Public Overridable Property DtDocFisc_Proc() As Date
        Get
            Return _DtDocFisc_Proc.Value
        End Get
        Set
            _DtDocFisc_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Date, readable only after assignment.
    ''' </summary>
    Private _DtEnvio_Proc As Nullable(Of Date)
    Public Overridable Property DtEnvio_Proc() As Date
        Get
            Return _DtEnvio_Proc.Value
        End Get
        Set
            _DtEnvio_Proc = value
        End Set
    End Property

    Private _AgCedente_Proc As String
    Public Overridable Property AgCedente_Proc() As String
        Get
            Return _AgCedente_Proc
        End Get
        Set
            _AgCedente_Proc = value
        End Set
    End Property

    Private _CodigoCedente_Proc As String
    Public Overridable Property CodigoCedente_Proc() As String
        Get
            Return _CodigoCedente_Proc
        End Get
        Set
            _CodigoCedente_Proc = value
        End Set
    End Property

    Private _NossoNumero_Proc As String
    Public Overridable Property NossoNumero_Proc() As String
        Get
            Return _NossoNumero_Proc
        End Get
        Set
            _NossoNumero_Proc = value
        End Set
    End Property

    Private _ObraFisc_Proc As String
    Public Overridable Property ObraFisc_Proc() As String
        Get
            Return _ObraFisc_Proc
        End Get
        Set
            _ObraFisc_Proc = value
        End Set
    End Property

    Private _EndEntr_Proc As String
    Public Overridable Property EndEntr_Proc() As String
        Get
            Return _EndEntr_Proc
        End Get
        Set
            _EndEntr_Proc = value
        End Set
    End Property

    Private _EndPag_Proc As String
    Public Overridable Property EndPag_Proc() As String
        Get
            Return _EndPag_Proc
        End Get
        Set
            _EndPag_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' The only Short here whose backing field is Nullable: an unset value throws, whereas
    ''' Empresa_proc and NumParc_Proc read 0.
    ''' </summary>
    Private _NumReg_Proc As Nullable(Of Short)
    Public Overridable Property NumReg_Proc() As Short
        Get
            Return _NumReg_Proc.Value
        End Get
        Set
            _NumReg_Proc = value
        End Set
    End Property

    Private _HistLanc_Proc As String
    Public Overridable Property HistLanc_Proc() As String
        Get
            Return _HistLanc_Proc
        End Get
        Set
            _HistLanc_Proc = value
        End Set
    End Property

    Private _CategMovFin_Proc As String
    Public Overridable Property CategMovFin_Proc() As String
        Get
            Return _CategMovFin_Proc
        End Get
        Set
            _CategMovFin_Proc = value
        End Set
    End Property

    Private _HistLancPago_Proc As String
    Public Overridable Property HistLancPago_Proc() As String
        Get
            Return _HistLancPago_Proc
        End Get
        Set
            _HistLancPago_Proc = value
        End Set
    End Property

    Private _ConvenioConta_Proc As String
    Public Overridable Property ConvenioConta_Proc() As String
        Get
            Return _ConvenioConta_Proc
        End Get
        Set
            _ConvenioConta_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Date, throwing until assigned.
    ''' </summary>
    Private _DataAprovEmissao_proc As Nullable(Of Date)
    Public Overridable Property DataAprovEmissao_proc() As Date
        Get
            Return _DataAprovEmissao_proc.Value
        End Get
        Set
            _DataAprovEmissao_proc = value
        End Set
    End Property

    Private _UsrAprovEmissao_proc As String
    Public Overridable Property UsrAprovEmissao_proc() As String
        Get
            Return _UsrAprovEmissao_proc
        End Get
        Set
            _UsrAprovEmissao_proc = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Date, throwing until assigned. The setter stores the Date without any adjustment.
    ''' </summary>
    Private _DataInicioCorrecao_Proc As Nullable(Of Date)
    Public Overridable Property DataInicioCorrecao_Proc() As Date
        Get
            Return _DataInicioCorrecao_Proc.Value
        End Get
        Set
            _DataInicioCorrecao_Proc = value
        End Set
    End Property

    Private _IndiceReajuste_proc As String
    Public Overridable Property IndiceReajuste_proc() As String
        Get
            Return _IndiceReajuste_proc
        End Get
        Set
            _IndiceReajuste_proc = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Boolean: an unset value throws InvalidOperationException instead of reading False,
    ''' so False here always means False was stored.
    ''' </summary>
    Private _EnviadoComoRiscoSacado_proc As Nullable(Of Boolean)
    Public Overridable Property EnviadoComoRiscoSacado_proc() As Boolean
        Get
            Return _EnviadoComoRiscoSacado_proc.Value
        End Get
        Set
            _EnviadoComoRiscoSacado_proc = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Integer, unlike Num_Proc: an unset value throws here instead of reading 0.
    ''' </summary>
    Private _CodPesNovoBeneficiario_proc As Nullable(Of Integer)
    Public Overridable Property CodPesNovoBeneficiario_proc() As Integer
        Get
            Return _CodPesNovoBeneficiario_proc.Value
        End Get
        Set
            _CodPesNovoBeneficiario_proc = value
        End Set
    End Property

    Private _PixCopiaCola_Proc As String
    Public Overridable Property PixCopiaCola_Proc() As String
        Get
            Return _PixCopiaCola_Proc
        End Get
        Set
            _PixCopiaCola_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' Last data property: a plain String that reads Nothing until assigned.
    ''' </summary>
    Private _PixTxid_Proc As String
    Public Overridable Property PixTxid_Proc() As String
        Get
            Return _PixTxid_Proc
        End Get
        Set
            _PixTxid_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' Stays Nothing until ColumnNames is first called. After that it holds one instance per Info
    ''' object for the object's lifetime.
    ''' </summary>
    Private _columnNames As _Parc_Proc.Parc_ProcColumnNames
    ''' <summary>
    ''' On the first call, creates a column-names object and stores it. Every later call on the same
    ''' object returns that same instance, so callers share it rather than each getting a new one.
    ''' </summary>
    Public Function ColumnNames() As _Parc_Proc.Parc_ProcColumnNames
        ' The Nothing check is what limits creation to the first call. Without it, each call would
        ' build and return a fresh object.
        If _columnNames Is Nothing Then
            _columnNames = New _Parc_Proc.Parc_ProcColumnNames()
        End If
        Return _columnNames
    End Function

End Class
