' Holds the values of one pending financial record as a plain data object with no logic of its
' own. Each value sits in a protected backing field, is exposed through an Overridable property of
' the same name, and can be filled all at once through the full constructor. Values can also be
' filled one by one through the properties after the empty constructor. Many fields are Nullable
' while their properties use the plain type, so reading a property is where an empty field turns
' into a runtime error. No setter validates, trims or range-checks its input, and ColumnNames
' lazily builds one column-name helper from the DAL namespace per instance.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes COM clients see a generated dual interface built from the public members.
''' Renaming, reordering or retyping a public property therefore changes that interface, and COM
''' callers compiled against the old layout can break.
''' </summary>
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PendenciaFinanceiraHCMInfo
    Inherits Info

#Region " Attributes "

    ''' <summary>
    ''' These first fields are plain value types or strings, so after the empty constructor they
    ''' read back as 0, 0.0 or Nothing rather than failing.
    ''' </summary>
    Protected _Num_pfh As Integer
Protected _NumIefh_pfh As Integer
Protected _EmpresaHCM_pfh As Int16
Protected _DhiPen_pfh As Double
Protected _TipTit_pfh As String
Protected _CodFor_pfh As Integer
Protected _TipTis_pfh As String
''' <summary>
''' From this field on, most fields are Nullable(Of T) while their properties are plain T. After the
''' empty constructor such a field holds no value until its property is assigned.
''' </summary>
Protected _CodCif_pfh As Nullable(Of Int16)
Protected _CodTrs_pfh As String
Protected _SerNfi_pfh As String
Protected _VncTit_pfh As Nullable(Of Date)
Protected _ValTit_pfh As Nullable(Of Double)
Protected _TipCol_pfh As Nullable(Of Int16)
Protected _NumCad_pfh As Nullable(Of Integer)
Protected _CodCal_pfh As Nullable(Of Integer)
Protected _TipCal_pfh As Nullable(Of Int16)
Protected _IniPer_pfh As Nullable(Of Date)
Protected _IniFer_pfh As Nullable(Of Date)
Protected _DatDem_pfh As Nullable(Of Date)
Protected _CodDep_pfh As Nullable(Of Int16)
Protected _CodSin_pfh As Nullable(Of Int16)
Protected _RatGps_pfh As Nullable(Of Integer)
Protected _ObsTit_pfh As String
Protected _StsOpr_pfh As String
Protected _TipAgr_pfh As String
Protected _CodRed_pfh As Nullable(Of Integer)
Protected _CtaFin_pfh As Nullable(Of Integer)
Protected _CodNtg_pfh As Nullable(Of Int16)
Protected _CodCcu_pfh As String
Protected _CodRat_pfh As Nullable(Of Integer)
Protected _OriGps_pfh As Nullable(Of Int16)
Protected _CodOem_pfh As Nullable(Of Integer)
Protected _DatEnt_pfh As Nullable(Of Date)
Protected _DatEmi_pfh As Nullable(Of Date)
Protected _ModPag_pfh As String
Protected _FilSap_pfh As Nullable(Of Integer)
Protected _GruCon_pfh As String
Protected _CodRec_pfh As Nullable(Of Int16)
Protected _TitTer_pfh As Nullable(Of Integer)
Protected _CodUsu_pfh As Nullable(Of Int64)
Protected _CodBan_pfh As Nullable(Of Int16)
Protected _CodAge_pfh As Nullable(Of Integer)
Protected _NumTit_pfh As String
Protected _IdProc_pfh As String
Protected _TipOpe_pfh As Nullable(Of Int16)
Protected _UsrCad_pfh As String
''' <summary>
''' Plain Date, not Nullable: a never-assigned value reads back as DateTime.MinValue instead of
''' raising.
''' </summary>
Protected _DtCad_pfh As Date
''' <summary>
''' Byte, so any value stored here is limited to 0 through 255.
''' </summary>
Protected _Status_pfh As Byte
Protected _LogErros_pfh As String
''' <summary>
''' Nullable(Of Byte) behind a Byte property, so it follows the same empty-read rule as the other
''' Nullable fields.
''' </summary>
Protected _Anexos_pfh As Nullable(Of Byte)
''' <summary>
''' Stored independently of _EmpresaHCM_pfh; nothing in this class keeps the two in step.
''' </summary>
Protected _Empresa_pfh As Int16
Protected _FilialHCM_pfh As Integer
''' <summary>
''' Kept separately from _Status_pfh; the two bytes are set and read on their own.
''' </summary>
Protected _StatusTituloHCM_pfh As Byte

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Leaves every field at its default: numbers at zero, strings at Nothing, _DtCad_pfh at
    ''' DateTime.MinValue and every Nullable field empty. Every Nullable-backed property must
    ''' therefore be set before it is read.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Arguments are positional and many share a type (Int16, Integer, String, Date), so swapping
    ''' two of them in a call still compiles. Because the parameters are plain types, every Nullable
    ''' field ends up holding a value. For example, passing Nothing for CodCif_pfh arrives as 0 and
    ''' is stored as a Nullable holding 0, not as an empty one.
    ''' </summary>
    Public Sub New(ByVal Num_pfh As Integer, ByVal NumIefh_pfh As Integer, ByVal EmpresaHCM_pfh As Int16, ByVal DhiPen_pfh As Double, ByVal TipTit_pfh As String, ByVal CodFor_pfh As Integer, ByVal TipTis_pfh As String, ByVal CodCif_pfh As Int16, ByVal CodTrs_pfh As String, ByVal SerNfi_pfh As String, ByVal VncTit_pfh As Date, ByVal ValTit_pfh As Double, ByVal TipCol_pfh As Int16, ByVal NumCad_pfh As Integer, ByVal CodCal_pfh As Integer, ByVal TipCal_pfh As Int16, ByVal IniPer_pfh As Date, ByVal IniFer_pfh As Date, ByVal DatDem_pfh As Date, ByVal CodDep_pfh As Int16, ByVal CodSin_pfh As Int16, ByVal RatGps_pfh As Integer, ByVal ObsTit_pfh As String, ByVal StsOpr_pfh As String, ByVal TipAgr_pfh As String, ByVal CodRed_pfh As Integer, ByVal CtaFin_pfh As Integer, ByVal CodNtg_pfh As Int16, ByVal CodCcu_pfh As String, ByVal CodRat_pfh As Integer, ByVal OriGps_pfh As Int16, ByVal CodOem_pfh As Integer, ByVal DatEnt_pfh As Date, ByVal DatEmi_pfh As Date, ByVal ModPag_pfh As String, ByVal FilSap_pfh As Integer, ByVal GruCon_pfh As String, ByVal CodRec_pfh As Int16, ByVal TitTer_pfh As Integer, ByVal CodUsu_pfh As Int64, ByVal CodBan_pfh As Int16, ByVal CodAge_pfh As Integer, ByVal NumTit_pfh As String, ByVal IdProc_pfh As String, ByVal TipOpe_pfh As Int16, ByVal UsrCad_pfh As String, ByVal DtCad_pfh As Date, ByVal Status_pfh As Byte, ByVal LogErros_pfh As String, ByVal Anexos_pfh As Byte, ByVal Empresa_pfh As Int16, ByVal FilialHCM_pfh As Integer, ByVal StatusTituloHCM_pfh As Byte)
        ' Assignments go through the Overridable properties rather than the fields. An override in
        ' a derived class therefore runs here, before that derived class's own constructor body
        ' has executed.
        Me.Num_pfh = Num_pfh
        Me.NumIefh_pfh = NumIefh_pfh
        Me.EmpresaHCM_pfh = EmpresaHCM_pfh
        Me.DhiPen_pfh = DhiPen_pfh
        Me.TipTit_pfh = TipTit_pfh
        Me.CodFor_pfh = CodFor_pfh
        Me.TipTis_pfh = TipTis_pfh
        ' Going through the Int16 property wraps the value, so from here on this field reports a
        ' value even if it is 0.
        Me.CodCif_pfh = CodCif_pfh
        Me.CodTrs_pfh = CodTrs_pfh
        Me.SerNfi_pfh = SerNfi_pfh
        Me.VncTit_pfh = VncTit_pfh
        Me.ValTit_pfh = ValTit_pfh
        Me.TipCol_pfh = TipCol_pfh
        Me.NumCad_pfh = NumCad_pfh
        Me.CodCal_pfh = CodCal_pfh
        Me.TipCal_pfh = TipCal_pfh
        Me.IniPer_pfh = IniPer_pfh
        Me.IniFer_pfh = IniFer_pfh
        Me.DatDem_pfh = DatDem_pfh
        Me.CodDep_pfh = CodDep_pfh
        Me.CodSin_pfh = CodSin_pfh
        Me.RatGps_pfh = RatGps_pfh
        Me.ObsTit_pfh = ObsTit_pfh
        Me.StsOpr_pfh = StsOpr_pfh
        Me.TipAgr_pfh = TipAgr_pfh
        Me.CodRed_pfh = CodRed_pfh
        Me.CtaFin_pfh = CtaFin_pfh
        Me.CodNtg_pfh = CodNtg_pfh
        Me.CodCcu_pfh = CodCcu_pfh
        Me.CodRat_pfh = CodRat_pfh
        Me.OriGps_pfh = OriGps_pfh
        Me.CodOem_pfh = CodOem_pfh
        Me.DatEnt_pfh = DatEnt_pfh
        Me.DatEmi_pfh = DatEmi_pfh
        Me.ModPag_pfh = ModPag_pfh
        Me.FilSap_pfh = FilSap_pfh
        Me.GruCon_pfh = GruCon_pfh
        Me.CodRec_pfh = CodRec_pfh
        Me.TitTer_pfh = TitTer_pfh
        Me.CodUsu_pfh = CodUsu_pfh
        Me.CodBan_pfh = CodBan_pfh
        Me.CodAge_pfh = CodAge_pfh
        Me.NumTit_pfh = NumTit_pfh
        Me.IdProc_pfh = IdProc_pfh
        Me.TipOpe_pfh = TipOpe_pfh
        Me.UsrCad_pfh = UsrCad_pfh
        Me.DtCad_pfh = DtCad_pfh
        Me.Status_pfh = Status_pfh
        Me.LogErros_pfh = LogErros_pfh
        Me.Anexos_pfh = Anexos_pfh
        Me.Empresa_pfh = Empresa_pfh
        Me.FilialHCM_pfh = FilialHCM_pfh
        Me.StatusTituloHCM_pfh = StatusTituloHCM_pfh
    End Sub

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Every property in this region passes straight through to its backing field with no checks.
    ''' They are Overridable, so a derived type can intercept reads and writes, and that
    ''' interception also fires inside the full constructor.
    ''' </summary>
    Public Overridable Property Num_pfh() As Integer
        Get
            Return _Num_pfh
        End Get
        Set(ByVal Value As Integer)
            _Num_pfh = Value
        End Set
    End Property

    Public Overridable Property NumIefh_pfh() As Integer
        Get
            Return _NumIefh_pfh
        End Get
        Set(ByVal Value As Integer)
            _NumIefh_pfh = Value
        End Set
    End Property

    Public Overridable Property EmpresaHCM_pfh() As Int16
        Get
            Return _EmpresaHCM_pfh
        End Get
        Set(ByVal Value As Int16)
            _EmpresaHCM_pfh = Value
        End Set
    End Property

    Public Overridable Property DhiPen_pfh() As Double
        Get
            Return _DhiPen_pfh
        End Get
        Set(ByVal Value As Double)
            _DhiPen_pfh = Value
        End Set
    End Property

    Public Overridable Property TipTit_pfh() As String
        Get
            Return _TipTit_pfh
        End Get
        Set(ByVal Value As String)
            _TipTit_pfh = Value
        End Set
    End Property

    Public Overridable Property CodFor_pfh() As Integer
        Get
            Return _CodFor_pfh
        End Get
        Set(ByVal Value As Integer)
            _CodFor_pfh = Value
        End Set
    End Property

    Public Overridable Property TipTis_pfh() As String
        Get
            Return _TipTis_pfh
        End Get
        Set(ByVal Value As String)
            _TipTis_pfh = Value
        End Set
    End Property

    Public Overridable Property CodCif_pfh() As Int16
        Get
            ' Converts the Nullable(Of Int16) field to Int16. If the field is empty this raises
            ' InvalidOperationException, so absence cannot be detected through the property. On a
            ' fresh empty-constructed object the read throws; after assigning 5 it returns 5.
            Return _CodCif_pfh
        End Get
        Set(ByVal Value As Int16)
            ' The setter can fill this field but never empty it again: assigning Nothing to an
            ' Int16 parameter gives 0, which is then stored.
            _CodCif_pfh = Value
        End Set
    End Property

    Public Overridable Property CodTrs_pfh() As String
        Get
            Return _CodTrs_pfh
        End Get
        Set(ByVal Value As String)
            _CodTrs_pfh = Value
        End Set
    End Property

    Public Overridable Property SerNfi_pfh() As String
        Get
            Return _SerNfi_pfh
        End Get
        Set(ByVal Value As String)
            _SerNfi_pfh = Value
        End Set
    End Property

    Public Overridable Property VncTit_pfh() As Date
        Get
            ' An empty Nullable(Of Date) field raises on this conversion instead of returning a
            ' default Date.
            Return _VncTit_pfh
        End Get
        Set(ByVal Value As Date)
            _VncTit_pfh = Value
        End Set
    End Property

    Public Overridable Property ValTit_pfh() As Double
        Get
            ' Same conversion rule for Double: an unset field raises, while an explicit 0 returns
            ' 0.0.
            Return _ValTit_pfh
        End Get
        Set(ByVal Value As Double)
            _ValTit_pfh = Value
        End Set
    End Property

    Public Overridable Property TipCol_pfh() As Int16
        Get
            Return _TipCol_pfh
        End Get
        Set(ByVal Value As Int16)
            _TipCol_pfh = Value
        End Set
    End Property

    Public Overridable Property NumCad_pfh() As Integer
        Get
            ' Nullable(Of Integer) read as Integer, so this getter depends on the field having
            ' been assigned first.
            Return _NumCad_pfh
        End Get
        Set(ByVal Value As Integer)
            _NumCad_pfh = Value
        End Set
    End Property

    Public Overridable Property CodCal_pfh() As Integer
        Get
            Return _CodCal_pfh
        End Get
        Set(ByVal Value As Integer)
            _CodCal_pfh = Value
        End Set
    End Property

    Public Overridable Property TipCal_pfh() As Int16
        Get
            Return _TipCal_pfh
        End Get
        Set(ByVal Value As Int16)
            _TipCal_pfh = Value
        End Set
    End Property

    Public Overridable Property IniPer_pfh() As Date
        Get
            ' Like the other Nullable(Of Date) getters here, it fails when the field was never set
            ' and does not fall back to MinValue.
            Return _IniPer_pfh
        End Get
        Set(ByVal Value As Date)
            _IniPer_pfh = Value
        End Set
    End Property

    Public Overridable Property IniFer_pfh() As Date
        Get
            Return _IniFer_pfh
        End Get
        Set(ByVal Value As Date)
            _IniFer_pfh = Value
        End Set
    End Property

    Public Overridable Property DatDem_pfh() As Date
        Get
            Return _DatDem_pfh
        End Get
        Set(ByVal Value As Date)
            _DatDem_pfh = Value
        End Set
    End Property

    Public Overridable Property CodDep_pfh() As Int16
        Get
            Return _CodDep_pfh
        End Get
        Set(ByVal Value As Int16)
            _CodDep_pfh = Value
        End Set
    End Property

    Public Overridable Property CodSin_pfh() As Int16
        Get
            Return _CodSin_pfh
        End Get
        Set(ByVal Value As Int16)
            _CodSin_pfh = Value
        End Set
    End Property

    Public Overridable Property RatGps_pfh() As Integer
        Get
            ' Throws on an empty field, as with the other Nullable(Of Integer) properties in this
            ' class.
            Return _RatGps_pfh
        End Get
        Set(ByVal Value As Integer)
            _RatGps_pfh = Value
        End Set
    End Property

    Public Overridable Property ObsTit_pfh() As String
        Get
            Return _ObsTit_pfh
        End Get
        Set(ByVal Value As String)
            _ObsTit_pfh = Value
        End Set
    End Property

    Public Overridable Property StsOpr_pfh() As String
        Get
            Return _StsOpr_pfh
        End Get
        Set(ByVal Value As String)
            _StsOpr_pfh = Value
        End Set
    End Property

    Public Overridable Property TipAgr_pfh() As String
        Get
            Return _TipAgr_pfh
        End Get
        Set(ByVal Value As String)
            _TipAgr_pfh = Value
        End Set
    End Property

    Public Overridable Property CodRed_pfh() As Integer
        Get
            Return _CodRed_pfh
        End Get
        Set(ByVal Value As Integer)
            _CodRed_pfh = Value
        End Set
    End Property

    Public Overridable Property CtaFin_pfh() As Integer
        Get
            ' Requires a prior assignment through the setter or the full constructor, because the
            ' backing field starts empty.
            Return _CtaFin_pfh
        End Get
        Set(ByVal Value As Integer)
            _CtaFin_pfh = Value
        End Set
    End Property

    Public Overridable Property CodNtg_pfh() As Int16
        Get
            Return _CodNtg_pfh
        End Get
        Set(ByVal Value As Int16)
            _CodNtg_pfh = Value
        End Set
    End Property

    Public Overridable Property CodCcu_pfh() As String
        Get
            Return _CodCcu_pfh
        End Get
        Set(ByVal Value As String)
            _CodCcu_pfh = Value
        End Set
    End Property

    Public Overridable Property CodRat_pfh() As Integer
        Get
            Return _CodRat_pfh
        End Get
        Set(ByVal Value As Integer)
            _CodRat_pfh = Value
        End Set
    End Property

    Public Overridable Property OriGps_pfh() As Int16
        Get
            Return _OriGps_pfh
        End Get
        Set(ByVal Value As Int16)
            _OriGps_pfh = Value
        End Set
    End Property

    Public Overridable Property CodOem_pfh() As Integer
        Get
            Return _CodOem_pfh
        End Get
        Set(ByVal Value As Integer)
            _CodOem_pfh = Value
        End Set
    End Property

    Public Overridable Property DatEnt_pfh() As Date
        Get
            Return _DatEnt_pfh
        End Get
        Set(ByVal Value As Date)
            _DatEnt_pfh = Value
        End Set
    End Property

    Public Overridable Property DatEmi_pfh() As Date
        Get
            Return _DatEmi_pfh
        End Get
        Set(ByVal Value As Date)
            _DatEmi_pfh = Value
        End Set
    End Property

    Public Overridable Property ModPag_pfh() As String
        Get
            Return _ModPag_pfh
        End Get
        Set(ByVal Value As String)
            _ModPag_pfh = Value
        End Set
    End Property

    Public Overridable Property FilSap_pfh() As Integer
        Get
            ' Throws when the field is empty, as with the other Nullable(Of Integer) getters.
            Return _FilSap_pfh
        End Get
        Set(ByVal Value As Integer)
            _FilSap_pfh = Value
        End Set
    End Property

    Public Overridable Property GruCon_pfh() As String
        Get
            Return _GruCon_pfh
        End Get
        Set(ByVal Value As String)
            _GruCon_pfh = Value
        End Set
    End Property

    Public Overridable Property CodRec_pfh() As Int16
        Get
            Return _CodRec_pfh
        End Get
        Set(ByVal Value As Int16)
            _CodRec_pfh = Value
        End Set
    End Property

    Public Overridable Property TitTer_pfh() As Integer
        Get
            Return _TitTer_pfh
        End Get
        Set(ByVal Value As Integer)
            _TitTer_pfh = Value
        End Set
    End Property

    Public Overridable Property CodUsu_pfh() As Int64
        Get
            ' Widest value in the class: the Nullable(Of Int64) field is read as Int64 and raises
            ' if empty.
            Return _CodUsu_pfh
        End Get
        Set(ByVal Value As Int64)
            _CodUsu_pfh = Value
        End Set
    End Property

    Public Overridable Property CodBan_pfh() As Int16
        Get
            Return _CodBan_pfh
        End Get
        Set(ByVal Value As Int16)
            _CodBan_pfh = Value
        End Set
    End Property

    Public Overridable Property CodAge_pfh() As Integer
        Get
            Return _CodAge_pfh
        End Get
        Set(ByVal Value As Integer)
            _CodAge_pfh = Value
        End Set
    End Property

    Public Overridable Property NumTit_pfh() As String
        Get
            Return _NumTit_pfh
        End Get
        Set(ByVal Value As String)
            _NumTit_pfh = Value
        End Set
    End Property

    Public Overridable Property IdProc_pfh() As String
        Get
            Return _IdProc_pfh
        End Get
        Set(ByVal Value As String)
            _IdProc_pfh = Value
        End Set
    End Property

    Public Overridable Property TipOpe_pfh() As Int16
        Get
            Return _TipOpe_pfh
        End Get
        Set(ByVal Value As Int16)
            _TipOpe_pfh = Value
        End Set
    End Property

    Public Overridable Property UsrCad_pfh() As String
        Get
            Return _UsrCad_pfh
        End Get
        Set(ByVal Value As String)
            _UsrCad_pfh = Value
        End Set
    End Property

    Public Overridable Property DtCad_pfh() As Date
        Get
            ' Never raises, because the field is a plain Date; an unset value returns
            ' DateTime.MinValue.
            Return _DtCad_pfh
        End Get
        Set(ByVal Value As Date)
            _DtCad_pfh = Value
        End Set
    End Property

    Public Overridable Property Status_pfh() As Byte
        Get
            ' The Byte setter receives values already limited to 0 through 255 by its parameter
            ' type.
            Return _Status_pfh
        End Get
        Set(ByVal Value As Byte)
            _Status_pfh = Value
        End Set
    End Property

    Public Overridable Property LogErros_pfh() As String
        Get
            Return _LogErros_pfh
        End Get
        Set(ByVal Value As String)
            _LogErros_pfh = Value
        End Set
    End Property

    Public Overridable Property Anexos_pfh() As Byte
        Get
            ' The field is Nullable(Of Byte), so this getter raises on an empty field, unlike
            ' Status_pfh just above.
            Return _Anexos_pfh
        End Get
        Set(ByVal Value As Byte)
            _Anexos_pfh = Value
        End Set
    End Property

    Public Overridable Property Empresa_pfh() As Int16
        Get
            ' Returns only _Empresa_pfh; EmpresaHCM_pfh is a separate value and must be set
            ' separately.
            Return _Empresa_pfh
        End Get
        Set(ByVal Value As Int16)
            _Empresa_pfh = Value
        End Set
    End Property

    Public Overridable Property FilialHCM_pfh() As Integer
        Get
            Return _FilialHCM_pfh
        End Get
        Set(ByVal Value As Integer)
            _FilialHCM_pfh = Value
        End Set
    End Property

    Public Overridable Property StatusTituloHCM_pfh() As Byte
        Get
            ' Reads the plain Byte field, so it returns 0 when the field was never assigned.
            Return _StatusTituloHCM_pfh
        End Get
        Set(ByVal Value As Byte)
            _StatusTituloHCM_pfh = Value
        End Set
    End Property

#End Region

#Region " ColumnNames "

    ''' <summary>
    ''' Per-instance cache for the column-name helper; it stays Nothing until ColumnNames is first
    ''' called.
    ''' </summary>
    Private cfw As _PendenciaFinanceiraHCM.PendenciaFinanceiraHCMColumnNames

    Public Function ColumnNames() As _PendenciaFinanceiraHCM.PendenciaFinanceiraHCMColumnNames
        ' Builds the helper on first use and hands back the same object on later calls from this
        ' instance. The result does not depend on any record value, so it can be called before any
        ' property is set.
        If cfw Is Nothing Then
            cfw = New _PendenciaFinanceiraHCM.PendenciaFinanceiraHCMColumnNames
        End If

        Return cfw
    End Function

#End Region

End Class
