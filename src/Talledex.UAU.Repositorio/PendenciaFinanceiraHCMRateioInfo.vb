' Holds the values of one pending financial allocation line as a plain data object, following the
' same layout as the pending financial record type. It uses protected fields, an Overridable
' pass-through property per field, a full positional constructor and a lazily built column-name
' helper from the DAL namespace. Compared with the record type, more of its codes are plain
' non-nullable fields here, so those read back as 0 or Nothing without raising. The fields that
' remain Nullable still throw when their property is read before any assignment. No property
' checks or transforms its value.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes the public members to COM through a generated dual interface. Changing a public
''' property's name, order or type therefore alters what COM callers were built against.
''' </summary>
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PendenciaFinanceiraHCMRateioInfo
    Inherits Info

#Region " Attributes "

    ''' <summary>
    ''' These fields up to _TipTis_pfhr are plain types, so a fresh empty-constructed object reads
    ''' them back as 0, 0.0 or Nothing.
    ''' </summary>
    Protected _Num_pfhr As Integer
Protected _NumPfh_pfhr As Integer
Protected _DhiPen_pfhr As Double
Protected _TipTit_pfhr As String
Protected _CodFor_pfhr As Integer
Protected _CodRat_pfhr As Integer
Protected _CodCcu_pfhr As String
''' <summary>
''' Plain Integer here, so an unassigned value reads as 0 rather than raising.
''' </summary>
Protected _CodPrj_pfhr As Integer
Protected _CodFas_pfhr As Int16
Protected _CodRed_pfhr As Integer
Protected _CtaFin_pfhr As Integer
Protected _TipTis_pfhr As String
''' <summary>
''' Nullable fields begin here; each remains empty after the empty constructor until its property is
''' set.
''' </summary>
Protected _CodCif_pfhr As Nullable(Of Int16)
Protected _CodTrs_pfhr As String
Protected _SerNfi_pfhr As String
Protected _VncTit_pfhr As Nullable(Of Date)
Protected _TipCol_pfhr As Nullable(Of Int16)
Protected _NumCad_pfhr As Nullable(Of Integer)
Protected _CodCal_pfhr As Nullable(Of Integer)
Protected _IniPer_pfhr As Nullable(Of Date)
Protected _IniFer_pfhr As Nullable(Of Date)
Protected _DatDem_pfhr As Nullable(Of Date)
Protected _CodDep_pfhr As Nullable(Of Int16)
Protected _CodSin_pfhr As Nullable(Of Int16)
Protected _RatGps_pfhr As Nullable(Of Integer)
Protected _StsOpr_pfhr As String
Protected _TipAgr_pfhr As String
Protected _CodNtg_pfhr As Nullable(Of Int16)
''' <summary>
''' Nullable(Of Double) behind a Double property, so reading it before assignment raises instead of
''' returning 0.0.
''' </summary>
Protected _ValRat_pfhr As Nullable(Of Double)
Protected _NumTit_pfhr As String
Protected _OriGps_pfhr As Nullable(Of Int16)
Protected _CodOem_pfhr As Nullable(Of Integer)
Protected _DatEnt_pfhr As Nullable(Of Date)
Protected _DatEmi_pfhr As Nullable(Of Date)
Protected _ModPag_pfhr As String
Protected _FilSap_pfhr As Nullable(Of Integer)
''' <summary>
''' Plain Int16 placed among the Nullable fields; it never raises on read and defaults to 0.
''' </summary>
Protected _TipCif_pfhr As Int16
Protected _CodUsu_pfhr As Nullable(Of Int64)
Protected _UsrCad_pfhr As String
''' <summary>
''' Plain Date, defaulting to DateTime.MinValue when never set.
''' </summary>
Protected _DtCad_pfhr As Date
Protected _Status_pfhr As Byte
Protected _LogErros_pfhr As String
''' <summary>
''' Nullable(Of Byte) read through a Byte property, so it follows the empty-read rule.
''' </summary>
Protected _Anexos_pfhr As Nullable(Of Byte)

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Leaves all fields at their defaults, including every Nullable field empty. Those
    ''' Nullable-backed properties must be assigned before they are read.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Positional arguments with many repeated types, so a misordered call still compiles. Since
    ''' every parameter is a plain type, every Nullable field gets a value. Passing Nothing for
    ''' ValRat_pfhr, for example, stores a Nullable holding 0.0, not an empty one.
    ''' </summary>
    Public Sub New(ByVal Num_pfhr As Integer, ByVal NumPfh_pfhr As Integer, ByVal DhiPen_pfhr As Double, ByVal TipTit_pfhr As String, ByVal CodFor_pfhr As Integer, ByVal CodRat_pfhr As Integer, ByVal CodCcu_pfhr As String, ByVal CodPrj_pfhr As Integer, ByVal CodFas_pfhr As Int16, ByVal CodRed_pfhr As Integer, ByVal CtaFin_pfhr As Integer, ByVal TipTis_pfhr As String, ByVal CodCif_pfhr As Int16, ByVal CodTrs_pfhr As String, ByVal SerNfi_pfhr As String, ByVal VncTit_pfhr As Date, ByVal TipCol_pfhr As Int16, ByVal NumCad_pfhr As Integer, ByVal CodCal_pfhr As Integer, ByVal IniPer_pfhr As Date, ByVal IniFer_pfhr As Date, ByVal DatDem_pfhr As Date, ByVal CodDep_pfhr As Int16, ByVal CodSin_pfhr As Int16, ByVal RatGps_pfhr As Integer, ByVal StsOpr_pfhr As String, ByVal TipAgr_pfhr As String, ByVal CodNtg_pfhr As Int16, ByVal ValRat_pfhr As Double, ByVal NumTit_pfhr As String, ByVal OriGps_pfhr As Int16, ByVal CodOem_pfhr As Integer, ByVal DatEnt_pfhr As Date, ByVal DatEmi_pfhr As Date, ByVal ModPag_pfhr As String, ByVal FilSap_pfhr As Integer, ByVal TipCif_pfhr As Int16, ByVal CodUsu_pfhr As Int64, ByVal UsrCad_pfhr As String, ByVal DtCad_pfhr As Date, ByVal Status_pfhr As Byte, ByVal LogErros_pfhr As String, ByVal Anexos_pfhr As Byte)
        ' Assigns through the Overridable properties, so a derived-class override runs here before
        ' that class's constructor body.
        Me.Num_pfhr = Num_pfhr
        Me.NumPfh_pfhr = NumPfh_pfhr
        Me.DhiPen_pfhr = DhiPen_pfhr
        Me.TipTit_pfhr = TipTit_pfhr
        Me.CodFor_pfhr = CodFor_pfhr
        Me.CodRat_pfhr = CodRat_pfhr
        Me.CodCcu_pfhr = CodCcu_pfhr
        Me.CodPrj_pfhr = CodPrj_pfhr
        Me.CodFas_pfhr = CodFas_pfhr
        Me.CodRed_pfhr = CodRed_pfhr
        Me.CtaFin_pfhr = CtaFin_pfhr
        Me.TipTis_pfhr = TipTis_pfhr
        Me.CodCif_pfhr = CodCif_pfhr
        Me.CodTrs_pfhr = CodTrs_pfhr
        Me.SerNfi_pfhr = SerNfi_pfhr
        Me.VncTit_pfhr = VncTit_pfhr
        Me.TipCol_pfhr = TipCol_pfhr
        Me.NumCad_pfhr = NumCad_pfhr
        Me.CodCal_pfhr = CodCal_pfhr
        Me.IniPer_pfhr = IniPer_pfhr
        Me.IniFer_pfhr = IniFer_pfhr
        Me.DatDem_pfhr = DatDem_pfhr
        Me.CodDep_pfhr = CodDep_pfhr
        Me.CodSin_pfhr = CodSin_pfhr
        Me.RatGps_pfhr = RatGps_pfhr
        Me.StsOpr_pfhr = StsOpr_pfhr
        Me.TipAgr_pfhr = TipAgr_pfhr
        Me.CodNtg_pfhr = CodNtg_pfhr
        ' After this assignment, ValRat_pfhr holds a value and can be read without raising.
        Me.ValRat_pfhr = ValRat_pfhr
        Me.NumTit_pfhr = NumTit_pfhr
        Me.OriGps_pfhr = OriGps_pfhr
        Me.CodOem_pfhr = CodOem_pfhr
        Me.DatEnt_pfhr = DatEnt_pfhr
        Me.DatEmi_pfhr = DatEmi_pfhr
        Me.ModPag_pfhr = ModPag_pfhr
        Me.FilSap_pfhr = FilSap_pfhr
        Me.TipCif_pfhr = TipCif_pfhr
        Me.CodUsu_pfhr = CodUsu_pfhr
        Me.UsrCad_pfhr = UsrCad_pfhr
        Me.DtCad_pfhr = DtCad_pfhr
        Me.Status_pfhr = Status_pfhr
        Me.LogErros_pfhr = LogErros_pfhr
        Me.Anexos_pfhr = Anexos_pfhr
    End Sub

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Each property in this region returns and stores its field unchanged. Being Overridable, they
    ''' let derived types intercept access, including during the full constructor.
    ''' </summary>
    Public Overridable Property Num_pfhr() As Integer
        Get
            Return _Num_pfhr
        End Get
        Set(ByVal Value As Integer)
            _Num_pfhr = Value
        End Set
    End Property

    Public Overridable Property NumPfh_pfhr() As Integer
        Get
            Return _NumPfh_pfhr
        End Get
        Set(ByVal Value As Integer)
            _NumPfh_pfhr = Value
        End Set
    End Property

    Public Overridable Property DhiPen_pfhr() As Double
        Get
            Return _DhiPen_pfhr
        End Get
        Set(ByVal Value As Double)
            _DhiPen_pfhr = Value
        End Set
    End Property

    Public Overridable Property TipTit_pfhr() As String
        Get
            Return _TipTit_pfhr
        End Get
        Set(ByVal Value As String)
            _TipTit_pfhr = Value
        End Set
    End Property

    Public Overridable Property CodFor_pfhr() As Integer
        Get
            Return _CodFor_pfhr
        End Get
        Set(ByVal Value As Integer)
            _CodFor_pfhr = Value
        End Set
    End Property

    Public Overridable Property CodRat_pfhr() As Integer
        Get
            Return _CodRat_pfhr
        End Get
        Set(ByVal Value As Integer)
            _CodRat_pfhr = Value
        End Set
    End Property

    Public Overridable Property CodCcu_pfhr() As String
        Get
            Return _CodCcu_pfhr
        End Get
        Set(ByVal Value As String)
            _CodCcu_pfhr = Value
        End Set
    End Property

    Public Overridable Property CodPrj_pfhr() As Integer
        Get
            ' Backed by a plain Integer, so this getter cannot raise.
            Return _CodPrj_pfhr
        End Get
        Set(ByVal Value As Integer)
            _CodPrj_pfhr = Value
        End Set
    End Property

    Public Overridable Property CodFas_pfhr() As Int16
        Get
            Return _CodFas_pfhr
        End Get
        Set(ByVal Value As Int16)
            _CodFas_pfhr = Value
        End Set
    End Property

    Public Overridable Property CodRed_pfhr() As Integer
        Get
            Return _CodRed_pfhr
        End Get
        Set(ByVal Value As Integer)
            _CodRed_pfhr = Value
        End Set
    End Property

    Public Overridable Property CtaFin_pfhr() As Integer
        Get
            Return _CtaFin_pfhr
        End Get
        Set(ByVal Value As Integer)
            _CtaFin_pfhr = Value
        End Set
    End Property

    Public Overridable Property TipTis_pfhr() As String
        Get
            Return _TipTis_pfhr
        End Get
        Set(ByVal Value As String)
            _TipTis_pfhr = Value
        End Set
    End Property

    Public Overridable Property CodCif_pfhr() As Int16
        Get
            ' Converting the empty Nullable(Of Int16) raises InvalidOperationException. On a fresh
            ' empty-constructed object the read throws; after assigning 3 it returns 3.
            Return _CodCif_pfhr
        End Get
        Set(ByVal Value As Int16)
            ' Assigning Nothing arrives as 0 and is stored, so the setter cannot return the field
            ' to empty.
            _CodCif_pfhr = Value
        End Set
    End Property

    Public Overridable Property CodTrs_pfhr() As String
        Get
            Return _CodTrs_pfhr
        End Get
        Set(ByVal Value As String)
            _CodTrs_pfhr = Value
        End Set
    End Property

    Public Overridable Property SerNfi_pfhr() As String
        Get
            Return _SerNfi_pfhr
        End Get
        Set(ByVal Value As String)
            _SerNfi_pfhr = Value
        End Set
    End Property

    Public Overridable Property VncTit_pfhr() As Date
        Get
            ' Raises when the Nullable(Of Date) field is empty, rather than returning a default
            ' Date.
            Return _VncTit_pfhr
        End Get
        Set(ByVal Value As Date)
            _VncTit_pfhr = Value
        End Set
    End Property

    Public Overridable Property TipCol_pfhr() As Int16
        Get
            Return _TipCol_pfhr
        End Get
        Set(ByVal Value As Int16)
            _TipCol_pfhr = Value
        End Set
    End Property

    Public Overridable Property NumCad_pfhr() As Integer
        Get
            Return _NumCad_pfhr
        End Get
        Set(ByVal Value As Integer)
            _NumCad_pfhr = Value
        End Set
    End Property

    Public Overridable Property CodCal_pfhr() As Integer
        Get
            Return _CodCal_pfhr
        End Get
        Set(ByVal Value As Integer)
            _CodCal_pfhr = Value
        End Set
    End Property

    Public Overridable Property IniPer_pfhr() As Date
        Get
            Return _IniPer_pfhr
        End Get
        Set(ByVal Value As Date)
            _IniPer_pfhr = Value
        End Set
    End Property

    Public Overridable Property IniFer_pfhr() As Date
        Get
            Return _IniFer_pfhr
        End Get
        Set(ByVal Value As Date)
            _IniFer_pfhr = Value
        End Set
    End Property

    Public Overridable Property DatDem_pfhr() As Date
        Get
            Return _DatDem_pfhr
        End Get
        Set(ByVal Value As Date)
            _DatDem_pfhr = Value
        End Set
    End Property

    Public Overridable Property CodDep_pfhr() As Int16
        Get
            Return _CodDep_pfhr
        End Get
        Set(ByVal Value As Int16)
            _CodDep_pfhr = Value
        End Set
    End Property

    Public Overridable Property CodSin_pfhr() As Int16
        Get
            Return _CodSin_pfhr
        End Get
        Set(ByVal Value As Int16)
            _CodSin_pfhr = Value
        End Set
    End Property

    Public Overridable Property RatGps_pfhr() As Integer
        Get
            ' Nullable(Of Integer) read as Integer; the field must have been assigned first.
            Return _RatGps_pfhr
        End Get
        Set(ByVal Value As Integer)
            _RatGps_pfhr = Value
        End Set
    End Property

    Public Overridable Property StsOpr_pfhr() As String
        Get
            Return _StsOpr_pfhr
        End Get
        Set(ByVal Value As String)
            _StsOpr_pfhr = Value
        End Set
    End Property

    Public Overridable Property TipAgr_pfhr() As String
        Get
            Return _TipAgr_pfhr
        End Get
        Set(ByVal Value As String)
            _TipAgr_pfhr = Value
        End Set
    End Property

    Public Overridable Property CodNtg_pfhr() As Int16
        Get
            Return _CodNtg_pfhr
        End Get
        Set(ByVal Value As Int16)
            _CodNtg_pfhr = Value
        End Set
    End Property

    Public Overridable Property ValRat_pfhr() As Double
        Get
            ' Raises on an empty field; a stored 0.0 is returned normally.
            Return _ValRat_pfhr
        End Get
        Set(ByVal Value As Double)
            _ValRat_pfhr = Value
        End Set
    End Property

    Public Overridable Property NumTit_pfhr() As String
        Get
            Return _NumTit_pfhr
        End Get
        Set(ByVal Value As String)
            _NumTit_pfhr = Value
        End Set
    End Property

    Public Overridable Property OriGps_pfhr() As Int16
        Get
            Return _OriGps_pfhr
        End Get
        Set(ByVal Value As Int16)
            _OriGps_pfhr = Value
        End Set
    End Property

    Public Overridable Property CodOem_pfhr() As Integer
        Get
            Return _CodOem_pfhr
        End Get
        Set(ByVal Value As Integer)
            _CodOem_pfhr = Value
        End Set
    End Property

    Public Overridable Property DatEnt_pfhr() As Date
        Get
            Return _DatEnt_pfhr
        End Get
        Set(ByVal Value As Date)
            _DatEnt_pfhr = Value
        End Set
    End Property

    Public Overridable Property DatEmi_pfhr() As Date
        Get
            Return _DatEmi_pfhr
        End Get
        Set(ByVal Value As Date)
            _DatEmi_pfhr = Value
        End Set
    End Property

    Public Overridable Property ModPag_pfhr() As String
        Get
            Return _ModPag_pfhr
        End Get
        Set(ByVal Value As String)
            _ModPag_pfhr = Value
        End Set
    End Property

    Public Overridable Property FilSap_pfhr() As Integer
        Get
            Return _FilSap_pfhr
        End Get
        Set(ByVal Value As Integer)
            _FilSap_pfhr = Value
        End Set
    End Property

    Public Overridable Property TipCif_pfhr() As Int16
        Get
            ' Plain Int16, unlike the CodCif_pfhr property, so an unset field reads as 0.
            Return _TipCif_pfhr
        End Get
        Set(ByVal Value As Int16)
            _TipCif_pfhr = Value
        End Set
    End Property

    Public Overridable Property CodUsu_pfhr() As Int64
        Get
            ' Nullable(Of Int64) read as Int64, raising if the field was never set.
            Return _CodUsu_pfhr
        End Get
        Set(ByVal Value As Int64)
            _CodUsu_pfhr = Value
        End Set
    End Property

    Public Overridable Property UsrCad_pfhr() As String
        Get
            Return _UsrCad_pfhr
        End Get
        Set(ByVal Value As String)
            _UsrCad_pfhr = Value
        End Set
    End Property

    Public Overridable Property DtCad_pfhr() As Date
        Get
            ' Returns DateTime.MinValue when the field was never assigned.
            Return _DtCad_pfhr
        End Get
        Set(ByVal Value As Date)
            _DtCad_pfhr = Value
        End Set
    End Property

    Public Overridable Property Status_pfhr() As Byte
        Get
            Return _Status_pfhr
        End Get
        Set(ByVal Value As Byte)
            _Status_pfhr = Value
        End Set
    End Property

    Public Overridable Property LogErros_pfhr() As String
        Get
            Return _LogErros_pfhr
        End Get
        Set(ByVal Value As String)
            _LogErros_pfhr = Value
        End Set
    End Property

    Public Overridable Property Anexos_pfhr() As Byte
        Get
            ' Byte property over a Nullable(Of Byte) field, so it raises when read before any
            ' assignment.
            Return _Anexos_pfhr
        End Get
        Set(ByVal Value As Byte)
            _Anexos_pfhr = Value
        End Set
    End Property

#End Region

#Region " ColumnNames "

    ''' <summary>
    ''' Per-instance, lazily filled cache that stays Nothing until ColumnNames runs.
    ''' </summary>
    Private cfx As _PendenciaFinanceiraHCMRateio.PendenciaFinanceiraHCMRateioColumnNames

    Public Function ColumnNames() As _PendenciaFinanceiraHCMRateio.PendenciaFinanceiraHCMRateioColumnNames
        ' The first call creates the helper and later calls reuse that same object. It does not
        ' depend on any field, so it works on a freshly constructed instance.
        If cfx Is Nothing Then
            cfx = New _PendenciaFinanceiraHCMRateio.PendenciaFinanceiraHCMRateioColumnNames
        End If

        Return cfx
    End Function

#End Region

End Class
