' Holds one record of thirty values on top of Info, keyed by NumCapRH_LF and Num_LF, with a start
' date, strings such as Observacao_LF, CodCID_LF, CRM_LF, UFCRM_LF and CnpjCesSind_LF, and many
' optional dates, codes, flags and counters. Nineteen of the thirty backing fields are Nullable,
' and every one of their getters unwraps .Value, so those properties throw when read before being
' set. The thirty-argument constructor sets every property and so leaves no nullable field empty.
' The parameterless constructor leaves all nineteen empty. ColumnNames supplies a per-instance,
' lazily created column-name object. The class is exposed to COM through AutoDual.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> Public Class LicFuncInfo
    Inherits Info

#Region "Declarações internas"
    ''' <summary>
    ''' NumCapRH_LF and Num_LF are plain value types and read as 0 until assigned, even after the
    ''' parameterless constructor.
    ''' </summary>
    Private _NumCapRH_LF As Integer
    ''' <summary>
    ''' Int16 limits Num_LF to -32768 through 32767, a narrower range than the Integer used for
    ''' NumCapRH_LF.
    ''' </summary>
    Private _Num_LF As Int16
    ''' <summary>
    ''' DataIni_LF is a plain Date and defaults to the earliest Date. DataRet_LF below is nullable
    ''' and has no value at all until set.
    ''' </summary>
    Private _DataIni_LF As Date
    ''' <summary>
    ''' Each Nullable field from here on begins with HasValue False. The matching property gives it
    ''' a value only through its setter.
    ''' </summary>
    Private _DataRet_LF As Nullable(Of Date)
    Private _TipoAcidente_LF As Nullable(Of Byte)
    ''' <summary>
    ''' The string fields are not Nullable wrappers; they hold Nothing until assigned and their
    ''' getters return that Nothing without throwing.
    ''' </summary>
    Private _Observacao_LF As String
    Private _NumCat_LF As Nullable(Of Integer)
    Private _QtdeDiasAfast_LF As Nullable(Of Integer)
    Private _CodCID_LF As String
    Private _CRM_LF As String
    Private _UFCRM_LF As String
    Private _TipoCesSind_LF As Nullable(Of Byte)
    Private _CnpjCesSind_LF As String
    Private _InfOnusRemun_LF As Nullable(Of Byte)
    Private _IndEfRetroativo_LF As Nullable(Of Boolean)
    Private _InicioEstab_LF As Nullable(Of Date)
    Private _TerminoEstab_LF As Nullable(Of Date)
    Private _DataAltMot_LF As Nullable(Of Date)
    Private _DataAlt_LF As Nullable(Of Date)
    Private _UsrAlt_LF As String
    Private _DataAnoAqFer_LF As Nullable(Of Date)
    Private _NumFer_LF As Nullable(Of Int16)
    ''' <summary>
    ''' Unlike its neighbours, NumMot_LF is a plain Int32. Its getter returns 0 when nothing was
    ''' set, while NumMotAnt_LF below is nullable and throws when unset.
    ''' </summary>
    Private _NumMot_LF As Int32
    Private _OrigemAlteracao_LF As Nullable(Of Byte)
    Private _NumProcesso_LF As Nullable(Of Integer)
    Private _NumCapRhAnt_LF As Nullable(Of Integer)
    Private _NumAnt_LF As Nullable(Of Int16)
    Private _NumMotAnt_LF As Nullable(Of Integer)
    ''' <summary>
    ''' QtdeDiasEmpresa_LF is also a plain Int32, so it reads as 0 by default, whereas
    ''' QtdeDiasAfast_LF is nullable.
    ''' </summary>
    Private _QtdeDiasEmpresa_LF As Integer
    Private _ProrrogaLicMaternidade_Lf As Nullable(Of Boolean)
#End Region

#Region "Construtors e Destructors"
    ''' <summary>
    ''' Construtor
    ''' Construtor vazio
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Construtor
    ''' Construtor com alusão aos dados
    ''' </summary>
    Public Sub New(ByVal NumCapRH_LF As Int32, ByVal Num_LF As Int16, ByVal DataIni_LF As Date, ByVal DataRet_LF As Date, ByVal TipoAcidente_LF As Byte, ByVal Observacao_LF As String, ByVal NumCat_LF As Int32, ByVal QtdeDiasAfast_LF As Int32, ByVal CodCID_LF As String, ByVal CRM_LF As String, ByVal UFCRM_LF As String, ByVal TipoCesSind_LF As Byte, ByVal CnpjCesSind_LF As String, ByVal InfOnusRemun_LF As Byte, ByVal IndEfRetroativo_LF As Boolean, ByVal InicioEstab_LF As Date, ByVal TerminoEstab_LF As Date, ByVal DataAltMot_LF As Date, ByVal DataAlt_LF As Date, ByVal UsrAlt_LF As String, ByVal DataAnoAqFer_LF As Date, ByVal NumFer_LF As Int16, ByVal NumMot_LF As Int32, ByVal OrigemAlteracao_LF As Byte, ByVal NumProcesso_LF As Int32, ByVal NumCapRhAnt_LF As Int32, ByVal NumAnt_LF As Int16, ByVal NumMotAnt_LF As Int32, ByVal QtdeDiasEmpresa_LF As Int32, ByVal ProrrogaLicMaternidade_Lf As Boolean)
        MyBase.New()
        ' All thirty assignments go through Overridable properties, so a derived class's setter
        ' overrides run during this constructor before the derived constructor body.
        Me.NumCapRH_LF = NumCapRH_LF
        Me.Num_LF = Num_LF
        Me.DataIni_LF = DataIni_LF
        Me.DataRet_LF = DataRet_LF
        Me.TipoAcidente_LF = TipoAcidente_LF
        Me.Observacao_LF = Observacao_LF
        Me.NumCat_LF = NumCat_LF
        Me.QtdeDiasAfast_LF = QtdeDiasAfast_LF
        Me.CodCID_LF = CodCID_LF
        Me.CRM_LF = CRM_LF
        Me.UFCRM_LF = UFCRM_LF
        Me.TipoCesSind_LF = TipoCesSind_LF
        Me.CnpjCesSind_LF = CnpjCesSind_LF
        Me.InfOnusRemun_LF = InfOnusRemun_LF
        Me.IndEfRetroativo_LF = IndEfRetroativo_LF
        Me.InicioEstab_LF = InicioEstab_LF
        Me.TerminoEstab_LF = TerminoEstab_LF
        Me.DataAltMot_LF = DataAltMot_LF
        Me.DataAlt_LF = DataAlt_LF
        Me.UsrAlt_LF = UsrAlt_LF
        Me.DataAnoAqFer_LF = DataAnoAqFer_LF
        Me.NumFer_LF = NumFer_LF
        Me.NumMot_LF = NumMot_LF
        Me.OrigemAlteracao_LF = OrigemAlteracao_LF
        Me.NumProcesso_LF = NumProcesso_LF
        Me.NumCapRhAnt_LF = NumCapRhAnt_LF
        Me.NumAnt_LF = NumAnt_LF
        Me.NumMotAnt_LF = NumMotAnt_LF
        Me.QtdeDiasEmpresa_LF = QtdeDiasEmpresa_LF
        Me.ProrrogaLicMaternidade_Lf = ProrrogaLicMaternidade_Lf
    End Sub
#End Region

#Region "Propriedades"

    Public Overridable Property NumCapRH_LF() As Integer
        Get
            Return Me._NumCapRH_LF
        End Get
        Set(ByVal value As Integer)
            Me._NumCapRH_LF = value
        End Set
    End Property

    Public Overridable Property Num_LF() As Int16
        Get
            Return Me._Num_LF
        End Get
        Set(ByVal value As Int16)
            Me._Num_LF = value
        End Set
    End Property

    Public Overridable Property DataIni_LF() As Date
        Get
            Return Me._DataIni_LF
        End Get
        Set(ByVal value As Date)
            Me._DataIni_LF = value
        End Set
    End Property

    Public Overridable Property DataRet_LF() As Date
        Get
            ' Throws InvalidOperationException when _DataRet_LF has no value, which is the case
            ' after the parameterless constructor until DataRet_LF is assigned.
            Return Me._DataRet_LF.Value
        End Get
        Set(ByVal value As Date)
            ' The Date is wrapped into the nullable field. No setter here resets it to empty, so
            ' once assigned the return date stays present.
            Me._DataRet_LF = value
        End Set
    End Property

    Public Overridable Property TipoAcidente_LF() As Byte
        Get
            ' Same unwrapping rule as DataRet_LF: an unset TipoAcidente_LF throws on read instead
            ' of returning 0.
            Return Me._TipoAcidente_LF.Value
        End Get
        Set(ByVal value As Byte)
            Me._TipoAcidente_LF = value
        End Set
    End Property

    Public Overridable Property Observacao_LF() As String
        Get
            Return Me._Observacao_LF
        End Get
        Set(ByVal value As String)
            Me._Observacao_LF = value
        End Set
    End Property

    Public Overridable Property NumCat_LF() As Integer
        Get
            ' NumCat_LF and QtdeDiasAfast_LF both unwrap .Value, so callers must set them before
            ' reading, even when the intended value is zero.
            Return Me._NumCat_LF.Value
        End Get
        Set(ByVal value As Integer)
            Me._NumCat_LF = value
        End Set
    End Property

    Public Overridable Property QtdeDiasAfast_LF() As Integer
        Get
            Return Me._QtdeDiasAfast_LF.Value
        End Get
        Set(ByVal value As Integer)
            Me._QtdeDiasAfast_LF = value
        End Set
    End Property

    Public Overridable Property CodCID_LF() As String
        Get
            Return Me._CodCID_LF
        End Get
        Set(ByVal value As String)
            Me._CodCID_LF = value
        End Set
    End Property

    Public Overridable Property CRM_LF() As String
        Get
            Return Me._CRM_LF
        End Get
        Set(ByVal value As String)
            Me._CRM_LF = value
        End Set
    End Property

    Public Overridable Property UFCRM_LF() As String
        Get
            Return Me._UFCRM_LF
        End Get
        Set(ByVal value As String)
            Me._UFCRM_LF = value
        End Set
    End Property

    Public Overridable Property TipoCesSind_LF() As Byte
        Get
            ' TipoCesSind_LF and InfOnusRemun_LF are Byte codes stored as nullable. Each must be
            ' assigned before it is read, and only 0 to 255 fit.
            Return Me._TipoCesSind_LF.Value
        End Get
        Set(ByVal value As Byte)
            Me._TipoCesSind_LF = value
        End Set
    End Property

    Public Overridable Property CnpjCesSind_LF() As String
        Get
            Return Me._CnpjCesSind_LF
        End Get
        Set(ByVal value As String)
            Me._CnpjCesSind_LF = value
        End Set
    End Property

    Public Overridable Property InfOnusRemun_LF() As Byte
        Get
            Return Me._InfOnusRemun_LF.Value
        End Get
        Set(ByVal value As Byte)
            Me._InfOnusRemun_LF = value
        End Set
    End Property

    Public Overridable Property IndEfRetroativo_LF() As Boolean
        Get
            ' A Nullable(Of Boolean) unwrapped with .Value does not fall back to False: an unset
            ' flag throws InvalidOperationException on read.
            Return Me._IndEfRetroativo_LF.Value
        End Get
        Set(ByVal value As Boolean)
            Me._IndEfRetroativo_LF = value
        End Set
    End Property

    Public Overridable Property InicioEstab_LF() As Date
        Get
            ' InicioEstab_LF and TerminoEstab_LF are separate nullable dates. Nothing here checks
            ' that the start comes before the end or that both are set together.
            Return Me._InicioEstab_LF.Value
        End Get
        Set(ByVal value As Date)
            Me._InicioEstab_LF = value
        End Set
    End Property

    Public Overridable Property TerminoEstab_LF() As Date
        Get
            Return Me._TerminoEstab_LF.Value
        End Get
        Set(ByVal value As Date)
            Me._TerminoEstab_LF = value
        End Set
    End Property

    Public Overridable Property DataAltMot_LF() As Date
        Get
            Return Me._DataAltMot_LF.Value
        End Get
        Set(ByVal value As Date)
            Me._DataAltMot_LF = value
        End Set
    End Property

    Public Overridable Property DataAlt_LF() As Date
        Get
            ' DataAlt_LF and DataAltMot_LF are nullable here, unlike the plain Date change fields
            ' in the sibling record classes, so reading either before assignment throws.
            Return Me._DataAlt_LF.Value
        End Get
        Set(ByVal value As Date)
            Me._DataAlt_LF = value
        End Set
    End Property

    Public Overridable Property UsrAlt_LF() As String
        Get
            Return Me._UsrAlt_LF
        End Get
        Set(ByVal value As String)
            Me._UsrAlt_LF = value
        End Set
    End Property

    Public Overridable Property DataAnoAqFer_LF() As Date
        Get
            ' DataAnoAqFer_LF and NumFer_LF are independent nullable fields; setting one leaves
            ' the other empty.
            Return Me._DataAnoAqFer_LF.Value
        End Get
        Set(ByVal value As Date)
            Me._DataAnoAqFer_LF = value
        End Set
    End Property

    Public Overridable Property NumFer_LF() As Int16
        Get
            Return Me._NumFer_LF.Value
        End Get
        Set(ByVal value As Int16)
            Me._NumFer_LF = value
        End Set
    End Property

    Public Overridable Property NumMot_LF() As Int32
        Get
            ' Returns the plain field directly, so this read never throws and gives 0 when unset.
            Return Me._NumMot_LF
        End Get
        Set(ByVal value As Int32)
            Me._NumMot_LF = value
        End Set
    End Property

    Public Overridable Property OrigemAlteracao_LF() As Byte
        Get
            Return Me._OrigemAlteracao_LF.Value
        End Get
        Set(ByVal value As Byte)
            Me._OrigemAlteracao_LF = value
        End Set
    End Property

    Public Overridable Property NumProcesso_LF() As Int32
        Get
            ' NumProcesso_LF, NumCapRhAnt_LF, NumAnt_LF and NumMotAnt_LF all unwrap .Value, so
            ' each throws when read before it has been set.
            Return Me._NumProcesso_LF.Value
        End Get
        Set(ByVal value As Int32)
            Me._NumProcesso_LF = value
        End Set
    End Property

    Public Overridable Property NumCapRhAnt_LF() As Int32
        Get
            Return Me._NumCapRhAnt_LF.Value
        End Get
        Set(ByVal value As Int32)
            Me._NumCapRhAnt_LF = value
        End Set
    End Property

    Public Overridable Property NumAnt_LF() As Int16
        Get
            Return Me._NumAnt_LF.Value
        End Get
        Set(ByVal value As Int16)
            Me._NumAnt_LF = value
        End Set
    End Property

    Public Overridable Property NumMotAnt_LF() As Int32
        Get
            Return Me._NumMotAnt_LF.Value
        End Get
        Set(ByVal value As Int32)
            Me._NumMotAnt_LF = value
        End Set
    End Property

    Public Overridable Property QtdeDiasEmpresa_LF() As Int32
        Get
            ' A plain Int32 read with no unwrapping, so it returns 0 when nothing was assigned.
            Return Me._QtdeDiasEmpresa_LF
        End Get
        Set(ByVal value As Int32)
            Me._QtdeDiasEmpresa_LF = value
        End Set
    End Property

    Public Overridable Property ProrrogaLicMaternidade_Lf() As Boolean
        Get
            ' Like IndEfRetroativo_LF, this nullable Boolean throws when unset instead of
            ' reporting False.
            Return Me._ProrrogaLicMaternidade_Lf.Value
        End Get
        Set(ByVal value As Boolean)
            Me._ProrrogaLicMaternidade_Lf = value
        End Set
    End Property
#End Region

#Region "Member Functions"
    ''' <summary>
    ''' Because the method is not Shared, the Static local is kept per instance. The first call on
    ''' an object builds the column-name object and later calls return the same one.
    ''' </summary>
    Public Function ColumnNames() As _LicFunc.LicFuncColumnNames
        Static _ColumnNames As _LicFunc.LicFuncColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _LicFunc.LicFuncColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
