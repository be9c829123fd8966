' Holds three Int32 numbers and a creation date and user on a Talledex.UAU.DAL.Info subclass
' exposed to COM through an AutoDual class interface. There is no validation or derived value, and
' every field is a plain type, so nothing throws on read. A new instance reads 0,
' DateTime.MinValue and Nothing until assigned. ColumnNames returns one cached column-names object
' per instance.
Imports System
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CampanhaDescontoStatusCobrancaInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Num_cds As Int32
    Private _NumCd_cds As Int32
    ''' <summary>
    ''' Stored as any Int32; nothing here checks it against other data.
    ''' </summary>
    Private _CodigoStc_cds As Int32
    Private _DataCad_cds As DateTime
    Private _UsrCad_cds As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Each argument passes through its Overridable property, so a derived setter override runs
    ''' during construction.
    ''' </summary>
    Public Sub New(ByVal Num_cds As Int32, ByVal NumCd_cds As Int32, ByVal CodigoStc_cds As Int32, ByVal DataCad_cds As DateTime, ByVal UsrCad_cds As String)
        MyBase.New()
        Me.Num_cds = Num_cds
        Me.NumCd_cds = NumCd_cds
        Me.CodigoStc_cds = CodigoStc_cds
        Me.DataCad_cds = DataCad_cds
        Me.UsrCad_cds = UsrCad_cds
    End Sub

    Public Overridable Property Num_cds() As Int32
        Get
            Return _Num_cds
        End Get
        Set(ByVal Value As Int32)
            _Num_cds = Value
        End Set
    End Property

    Public Overridable Property NumCd_cds() As Int32
        Get
            Return _NumCd_cds
        End Get
        Set(ByVal Value As Int32)
            _NumCd_cds = Value
        End Set
    End Property

    Public Overridable Property CodigoStc_cds() As Int32
        Get
            Return _CodigoStc_cds
        End Get
        Set(ByVal Value As Int32)
            _CodigoStc_cds = Value
        End Set
    End Property

    Public Overridable Property DataCad_cds() As DateTime
        Get
            Return _DataCad_cds
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_cds = Value
        End Set
    End Property

    Public Overridable Property UsrCad_cds() As String
        Get
            Return _UsrCad_cds
        End Get
        Set(ByVal Value As String)
            _UsrCad_cds = Value
        End Set
    End Property

    Private _columnNames As _CampanhaDescontoStatusCobranca.CampanhaDescontoStatusCobrancaColumnNames
    Public Function ColumnNames() As _CampanhaDescontoStatusCobranca.CampanhaDescontoStatusCobrancaColumnNames
        ' Created once on the first call; each later call returns the same object.
        If _columnNames Is Nothing Then _columnNames = New _CampanhaDescontoStatusCobranca.CampanhaDescontoStatusCobrancaColumnNames
        Return _columnNames
    End Function

End Class
