' Carries twenty-one parameter values as a COM-visible data object derived from Info. Four fields
' are stored directly: NumCapRH_pRes, Num_pRes, SabadoDiaUtil_pRes and MotDesligamento_pRes. Every
' other field is nullable behind a plain-typed property, so the setters wrap values and the
' getters unwrap them with .Value, which needs a prior set. The twenty-one-argument constructor
' gives every field a value, while the empty one leaves the nullable fields empty. ColumnNames
' lazily builds and caches a column-names object from the ParametroRescisao contract.
Option Explicit On
Imports Talledex.UAU.DAL
Imports System
Imports _ParametroRescisao = Talledex.UAU.ContratoFolha.ParametroRescisao
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual exposes a generated COM interface listing the public properties and ColumnNames.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ParametroRescisaoInfo
Inherits Info
#Region "Atributos"
''' <summary>
''' This Int32 is stored directly and reads 0 before any set.
''' </summary>
Private _NumCapRH_pRes As Int32
''' <summary>
''' As a Byte, Num_pRes is limited to 0 through 255.
''' </summary>
Private _Num_pRes As Byte
''' <summary>
''' From this field on, the nullable fields hold no value until they are set, and their getters
''' raise InvalidOperationException until then.
''' </summary>
Private _RemuneracaoComMedia_pRes As System.Nullable(Of Boolean)
Private _AvisoPrevioTempoServ_pRes As System.Nullable(Of Boolean)
''' <summary>
''' This nullable Byte is exposed as a plain Byte in the range 0 to 255.
''' </summary>
Private _MediasSeparadas_pRes As System.Nullable(Of Byte)
Private _DescontaFaltasFerias_pRes As System.Nullable(Of Boolean)
Private _DescontaFaltasDecTerc_pRes As System.Nullable(Of Boolean)
Private _CulpaReciproca_pRes As System.Nullable(Of Boolean)
''' <summary>
''' The Double is kept exactly as given, and the class applies no range check to it.
''' </summary>
Private _PorcCulpaReciproca_pRes As System.Nullable(Of Double)
Private _SemValor_pRes As System.Nullable(Of Boolean)
Private _AvisoPrevioSemMedias_pRes As System.Nullable(Of Boolean)
Private _MultaIdeniza_pRes As System.Nullable(Of Boolean)
''' <summary>
''' This is a nullable DateTime, so it has no value until set, instead of holding DateTime's
''' default.
''' </summary>
Private _DataDispensaAviso_pRes As System.Nullable(Of DateTime)
Private _MediasDsrSeparada_pRes As System.Nullable(Of Boolean)
Private _AvisoPrevioDescIndeniza_pRes As System.Nullable(Of Boolean)
''' <summary>
''' This is a plain Boolean among the nullable flags, so it reads False when never set and its
''' getter never throws.
''' </summary>
Private _SabadoDiaUtil_pRes As Boolean
''' <summary>
''' This nullable Int32 is exposed as a plain Int32 and requires a prior set.
''' </summary>
Private _ParamDataAvisoSind_pRes As System.Nullable(Of Int32)
Private _ValorMediasAvisoPrevio_pRes As System.Nullable(Of Double)
Private _QtdeMesesAvisoPrevio_pRes As System.Nullable(Of Double)
Private _MediasAvisoPrevioSeparado_pRes As System.Nullable(Of Boolean)
''' <summary>
''' This string is Nothing until it is set, and its getter returns it unchanged.
''' </summary>
Private _MotDesligamento_pRes As String
'Acesso a colunas
Private ces As _ParametroRescisao.ParametroRescisaoColumnNames
#End Region

''' <summary>
''' This constructor leaves the seventeen nullable fields empty, the two numbers at 0,
''' SabadoDiaUtil_pRes False and MotDesligamento_pRes Nothing.
''' </summary>
Public Sub New()
End Sub

Public Sub New(
        ByVal NumCapRH_pRes As Int32 _
        , ByVal Num_pRes As Byte _
        , ByVal RemuneracaoComMedia_pRes As Boolean _
        , ByVal AvisoPrevioTempoServ_pRes As Boolean _
        , ByVal MediasSeparadas_pRes As Byte _
        , ByVal DescontaFaltasFerias_pRes As Boolean _
        , ByVal DescontaFaltasDecTerc_pRes As Boolean _
        , ByVal CulpaReciproca_pRes As Boolean _
        , ByVal PorcCulpaReciproca_pRes As Double _
        , ByVal SemValor_pRes As Boolean _
        , ByVal AvisoPrevioSemMedias_pRes As Boolean _
        , ByVal MultaIdeniza_pRes As Boolean _
        , ByVal DataDispensaAviso_pRes As DateTime _
        , ByVal MediasDsrSeparada_pRes As Boolean _
        , ByVal AvisoPrevioDescIndeniza_pRes As Boolean _
        , ByVal SabadoDiaUtil_pRes As Boolean _
        , ByVal ParamDataAvisoSind_pRes As Int32 _
        , ByVal ValorMediasAvisoPrevio_pRes As Double _
        , ByVal QtdeMesesAvisoPrevio_pRes As Double _
        , ByVal MediasAvisoPrevioSeparado_pRes As Boolean _
        , ByVal MotDesligamento_pRes As String _
        )
    ' Each argument goes through its Overridable property, which gives every nullable field a
    ' value and lets subclass setter overrides run during construction.
    Me.NumCapRH_pRes = NumCapRH_pRes
    Me.Num_pRes = Num_pRes
    Me.RemuneracaoComMedia_pRes = RemuneracaoComMedia_pRes
    Me.AvisoPrevioTempoServ_pRes = AvisoPrevioTempoServ_pRes
    Me.MediasSeparadas_pRes = MediasSeparadas_pRes
    Me.DescontaFaltasFerias_pRes = DescontaFaltasFerias_pRes
    Me.DescontaFaltasDecTerc_pRes = DescontaFaltasDecTerc_pRes
    Me.CulpaReciproca_pRes = CulpaReciproca_pRes
    Me.PorcCulpaReciproca_pRes = PorcCulpaReciproca_pRes
    Me.SemValor_pRes = SemValor_pRes
    Me.AvisoPrevioSemMedias_pRes = AvisoPrevioSemMedias_pRes
    Me.MultaIdeniza_pRes = MultaIdeniza_pRes
    Me.DataDispensaAviso_pRes = DataDispensaAviso_pRes
    Me.MediasDsrSeparada_pRes = MediasDsrSeparada_pRes
    Me.AvisoPrevioDescIndeniza_pRes = AvisoPrevioDescIndeniza_pRes
    Me.SabadoDiaUtil_pRes = SabadoDiaUtil_pRes
    Me.ParamDataAvisoSind_pRes = ParamDataAvisoSind_pRes
    Me.ValorMediasAvisoPrevio_pRes = ValorMediasAvisoPrevio_pRes
    Me.QtdeMesesAvisoPrevio_pRes = QtdeMesesAvisoPrevio_pRes
    Me.MediasAvisoPrevioSeparado_pRes = MediasAvisoPrevioSeparado_pRes
    Me.MotDesligamento_pRes = MotDesligamento_pRes
End Sub

#Region " Propriedades "


Public Overridable Property NumCapRH_pRes() As Int32
    Get
        Return _NumCapRH_pRes
    End Get
    Set(ByVal Value As Int32)
        _NumCapRH_pRes = Value
    End Set
End Property


Public Overridable Property Num_pRes() As Byte
    Get
        Return _Num_pRes
    End Get
    Set(ByVal Value As Byte)
        _Num_pRes = Value
    End Set
End Property


Public Overridable Property RemuneracaoComMedia_pRes() As Boolean
    Get
        ' Unwraps with .Value. After RemuneracaoComMedia_pRes = True it returns True; before any
        ' set it throws instead of returning False.
        Return _RemuneracaoComMedia_pRes.Value
    End Get
    Set(ByVal Value As Boolean)
        ' The setter always stores a value, so once set the field cannot be made empty through
        ' this property.
        _RemuneracaoComMedia_pRes = Value
    End Set
End Property


Public Overridable Property AvisoPrevioTempoServ_pRes() As Boolean
    Get
        Return _AvisoPrevioTempoServ_pRes.Value
    End Get
    Set(ByVal Value As Boolean)
        _AvisoPrevioTempoServ_pRes = Value
    End Set
End Property


Public Overridable Property MediasSeparadas_pRes() As Byte
    Get
        Return _MediasSeparadas_pRes.Value
    End Get
    Set(ByVal Value As Byte)
        _MediasSeparadas_pRes = Value
    End Set
End Property


Public Overridable Property DescontaFaltasFerias_pRes() As Boolean
    Get
        Return _DescontaFaltasFerias_pRes.Value
    End Get
    Set(ByVal Value As Boolean)
        _DescontaFaltasFerias_pRes = Value
    End Set
End Property


Public Overridable Property DescontaFaltasDecTerc_pRes() As Boolean
    Get
        Return _DescontaFaltasDecTerc_pRes.Value
    End Get
    Set(ByVal Value As Boolean)
        _DescontaFaltasDecTerc_pRes = Value
    End Set
End Property


Public Overridable Property CulpaReciproca_pRes() As Boolean
    Get
        Return _CulpaReciproca_pRes.Value
    End Get
    Set(ByVal Value As Boolean)
        _CulpaReciproca_pRes = Value
    End Set
End Property


Public Overridable Property PorcCulpaReciproca_pRes() As Double
    Get
        ' Returns the stored Double unchanged. For example, setting 50 returns 50, and the class
        ' does no percentage conversion.
        Return _PorcCulpaReciproca_pRes.Value
    End Get
    Set(ByVal Value As Double)

        _PorcCulpaReciproca_pRes = Value
    End Set
End Property


Public Overridable Property SemValor_pRes() As Boolean
    Get
        Return _SemValor_pRes.Value
    End Get
    Set(ByVal Value As Boolean)
        _SemValor_pRes = Value
    End Set
End Property


Public Overridable Property AvisoPrevioSemMedias_pRes() As Boolean
    Get
        Return _AvisoPrevioSemMedias_pRes.Value
    End Get
    Set(ByVal Value As Boolean)

        _AvisoPrevioSemMedias_pRes = Value
    End Set
End Property


Public Overridable Property MultaIdeniza_pRes() As Boolean
    Get
        Return _MultaIdeniza_pRes.Value
    End Get
    Set(ByVal Value As Boolean)
        _MultaIdeniza_pRes = Value
    End Set
End Property


Public Overridable Property DataDispensaAviso_pRes() As DateTime
    Get
        ' Returns the stored date, and throws if DataDispensaAviso_pRes was never set.
        Return _DataDispensaAviso_pRes.Value
    End Get
    Set(ByVal Value As DateTime)

        _DataDispensaAviso_pRes = Value
    End Set
End Property


Public Overridable Property MediasDsrSeparada_pRes() As Boolean
    Get
        Return _MediasDsrSeparada_pRes.Value
    End Get
    Set(ByVal Value As Boolean)
        _MediasDsrSeparada_pRes = Value
    End Set
End Property


Public Overridable Property AvisoPrevioDescIndeniza_pRes() As Boolean
    Get
        Return _AvisoPrevioDescIndeniza_pRes.Value
    End Get
    Set(ByVal Value As Boolean)
        _AvisoPrevioDescIndeniza_pRes = Value
    End Set
End Property


Public Overridable Property SabadoDiaUtil_pRes() As Boolean
    Get
        ' Reads the plain field, so unlike its neighbours it answers False instead of throwing
        ' when unset.
        Return _SabadoDiaUtil_pRes
    End Get
    Set(ByVal Value As Boolean)
        _SabadoDiaUtil_pRes = Value
    End Set
End Property


Public Overridable Property ParamDataAvisoSind_pRes() As Int32
    Get
        ' Unwraps the nullable Int32, so the property needs a prior set.
        Return _ParamDataAvisoSind_pRes.Value
    End Get
    Set(ByVal Value As Int32)
        _ParamDataAvisoSind_pRes = Value
    End Set
End Property


Public Overridable Property ValorMediasAvisoPrevio_pRes() As Double
    Get
        Return _ValorMediasAvisoPrevio_pRes.Value
    End Get
    Set(ByVal Value As Double)
        _ValorMediasAvisoPrevio_pRes = Value
    End Set
End Property


Public Overridable Property QtdeMesesAvisoPrevio_pRes() As Double
    Get
        ' Returns the stored Double. Fractional values such as 1.5 are kept as they are.
        Return _QtdeMesesAvisoPrevio_pRes.Value
    End Get
    Set(ByVal Value As Double)
        _QtdeMesesAvisoPrevio_pRes = Value
    End Set
End Property


Public Overridable Property MediasAvisoPrevioSeparado_pRes() As Boolean
    Get
        Return _MediasAvisoPrevioSeparado_pRes.Value
    End Get
    Set(ByVal Value As Boolean)
        _MediasAvisoPrevioSeparado_pRes = Value
    End Set
End Property


Public Overridable Property MotDesligamento_pRes() As String
    Get
        ' Returns Nothing when the string was never set.
        Return _MotDesligamento_pRes
    End Get
    Set(ByVal Value As String)
        _MotDesligamento_pRes = Value
    End Set
End Property

#End Region

''' <summary>
''' ces is built only on the first call, and every later call on this instance returns the same
''' object.
''' </summary>
Public Function ColumnNames() As _ParametroRescisao.ParametroRescisaoColumnNames
    If ces Is Nothing Then
        ces = New _ParametroRescisao.ParametroRescisaoColumnNames
    End If
    Return ces
End Function
End Class
