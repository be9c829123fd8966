' Holds one record of _spc values as plain properties over protected fields, filled either field
' by field after the empty constructor or all at once through the full constructor. The class
' inherits Info and is exposed to COM with an automatically generated dual interface, so COM
' clients see every public property and ColumnNames. ColumnNames hands back one column-names
' object per instance, created on first request. No property converts its input except
' DataBaixa_spc, whose backing field is nullable.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual builds the COM class interface from the public members, so adding, removing or
''' reordering properties changes the interface that early-bound COM callers depend on.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SPCSerasaInfo

    Inherits Info

#Region "Variaveis Locais"

    ''' <summary>
    ''' Fields are Protected, so derived classes can write them directly and skip any override of
    ''' the matching property setter.
    ''' </summary>
    Protected _Num_spc As Integer

    Protected _Empresa_spc As Short

    Protected _Obra_spc As String

    Protected _NumVen_spc As Integer

    Protected _TipoPar_spc As String

    Protected _NumParc_spc As Integer

    Protected _NumParcGer_spc As Integer

    Protected _ValParc_spc As Double

    Protected _UsrCad_spc As String

    Protected _CodPes_spc As Integer

    Protected _DataCad_spc As DateTime

    Protected _Status_spc As Byte

    Protected _UsrBaixa_spc As String

    ''' <summary>
    ''' The only nullable field here; it stays Nothing after the empty constructor until
    ''' DataBaixa_spc is set.
    ''' </summary>
    Protected _DataBaixa_spc As System.Nullable(Of Date)

    Protected _DataVenc_spc As DateTime

    Protected _EnviadoPara_spc As Byte

    Protected _NovoIdContrato_spc As Byte

    Protected _RastreioEnvio_spc As String


#End Region

#Region "Construtores"

    ''' <summary>
    ''' Leaves every field at its type default: numbers 0, strings Nothing, DateTime fields
    ''' DateTime.MinValue and _DataBaixa_spc Nothing.
    ''' </summary>
    Public Sub New()
        'Construtor vazio
    End Sub

    ''' <summary>
    ''' Arguments follow the field declaration order. Each is stored through its property rather
    ''' than the field, so a setter override in a derived class also runs during construction.
    ''' DataBaixa_spc is a plain DateTime here, so this constructor always gives the nullable field
    ''' a value.
    ''' </summary>
    Public Sub New(ByVal Num_spc As Integer, ByVal Empresa_spc As Short, ByVal Obra_spc As String, ByVal NumVen_spc As Integer, ByVal TipoPar_spc As String, ByVal NumParc_spc As Integer, ByVal NumParcGer_spc As Integer, ByVal ValParc_spc As Double, ByVal UsrCad_spc As String, ByVal CodPes_spc As Integer, ByVal DataCad_spc As DateTime, ByVal Status_spc As Byte, ByVal UsrBaixa_spc As String, ByVal DataBaixa_spc As DateTime, ByVal DataVenc_spc As DateTime, ByVal EnviadoPara_spc As Byte, ByVal NovoIdContrato_spc As Byte, ByVal RastreioEnvio_spc As String)
        ' Me. is required because the parameters share the property names; without it each line
        ' would assign a parameter to itself and leave the field untouched.
        Me.Num_spc = Num_spc
        Me.Empresa_spc = Empresa_spc
        Me.Obra_spc = Obra_spc
        Me.NumVen_spc = NumVen_spc
        Me.TipoPar_spc = TipoPar_spc
        Me.NumParc_spc = NumParc_spc
        Me.NumParcGer_spc = NumParcGer_spc
        Me.ValParc_spc = ValParc_spc
        Me.UsrCad_spc = UsrCad_spc
        Me.CodPes_spc = CodPes_spc
        Me.DataCad_spc = DataCad_spc
        Me.Status_spc = Status_spc
        Me.UsrBaixa_spc = UsrBaixa_spc
        Me.DataBaixa_spc = DataBaixa_spc
        Me.DataVenc_spc = DataVenc_spc
        Me.EnviadoPara_spc = EnviadoPara_spc
        Me.NovoIdContrato_spc = NovoIdContrato_spc
        Me.RastreioEnvio_spc = RastreioEnvio_spc
    End Sub

#End Region

#Region "Propriedades"

    Public Overridable Property Num_spc() As Integer
        Get
            Return _Num_spc
        End Get
        Set(ByVal Value As Integer)
            _Num_spc = Value
        End Set
    End Property

    Public Overridable Property Empresa_spc() As Short
        Get
            Return _Empresa_spc
        End Get
        Set(ByVal Value As Short)
            _Empresa_spc = Value
        End Set
    End Property

    Public Overridable Property Obra_spc() As String
        Get
            Return _Obra_spc
        End Get
        Set(ByVal Value As String)
            _Obra_spc = Value
        End Set
    End Property

    Public Overridable Property NumVen_spc() As Integer
        Get
            Return _NumVen_spc
        End Get
        Set(ByVal Value As Integer)
            _NumVen_spc = Value
        End Set
    End Property

    Public Overridable Property TipoPar_spc() As String
        Get
            Return _TipoPar_spc
        End Get
        Set(ByVal Value As String)
            _TipoPar_spc = Value
        End Set
    End Property

    Public Overridable Property NumParc_spc() As Integer
        Get
            Return _NumParc_spc
        End Get
        Set(ByVal Value As Integer)
            _NumParc_spc = Value
        End Set
    End Property

    Public Overridable Property NumParcGer_spc() As Integer
        Get
            Return _NumParcGer_spc
        End Get
        Set(ByVal Value As Integer)
            _NumParcGer_spc = Value
        End Set
    End Property

    Public Overridable Property ValParc_spc() As Double
        Get
            Return _ValParc_spc
        End Get
        Set(ByVal Value As Double)
            _ValParc_spc = Value
        End Set
    End Property

    Public Overridable Property UsrCad_spc() As String
        Get
            Return _UsrCad_spc
        End Get
        Set(ByVal Value As String)
            _UsrCad_spc = Value
        End Set
    End Property

    Public Overridable Property CodPes_spc() As Integer
        Get
            Return _CodPes_spc
        End Get
        Set(ByVal Value As Integer)
            _CodPes_spc = Value
        End Set
    End Property

    Public Overridable Property DataCad_spc() As DateTime
        Get
            Return _DataCad_spc
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_spc = Value
        End Set
    End Property

    Public Overridable Property Status_spc() As Byte
        Get
            Return _Status_spc
        End Get
        Set(ByVal Value As Byte)
            _Status_spc = Value
        End Set
    End Property

    Public Overridable Property UsrBaixa_spc() As String
        Get
            Return _UsrBaixa_spc
        End Get
        Set(ByVal Value As String)
            _UsrBaixa_spc = Value
        End Set
    End Property

    ''' <summary>
    ''' Get narrows the nullable field to Date, which throws InvalidOperationException while the
    ''' field is still Nothing, as it is after the empty constructor. Set wraps the value, so once
    ''' set the field can't be cleared through this property.
    ''' </summary>
    Public Overridable Property DataBaixa_spc() As DateTime
        Get
            Return _DataBaixa_spc
        End Get
        Set(ByVal Value As DateTime)
            _DataBaixa_spc = Value
        End Set
    End Property

    Public Overridable Property DataVenc_spc() As DateTime
        Get
            Return _DataVenc_spc
        End Get
        Set(ByVal Value As DateTime)
            _DataVenc_spc = Value
        End Set
    End Property

    Public Overridable Property EnviadoPara_spc() As Byte
        Get
            Return _EnviadoPara_spc
        End Get
        Set(ByVal Value As Byte)
            _EnviadoPara_spc = Value
        End Set
    End Property

    Public Overridable Property NovoIdContrato_spc() As Byte
        Get
            Return _NovoIdContrato_spc
        End Get
        Set(ByVal Value As Byte)
            _NovoIdContrato_spc = Value
        End Set
    End Property

    Public Overridable Property RastreioEnvio_spc() As String
        Get
            Return _RastreioEnvio_spc
        End Get
        Set(ByVal Value As String)
            _RastreioEnvio_spc = Value
        End Set
    End Property

#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Cached per instance and never reset; it stays Nothing until ColumnNames is first called.
    ''' </summary>
    Private _columnNames As _SPCSerasa.SPCSerasaColumnNames
    ''' <summary>
    ''' Creates the column-names object on the first call and returns that same object on every
    ''' later call, so each record owns one instance rather than one per call.
    ''' </summary>
    Public Function ColumnNames() As _SPCSerasa.SPCSerasaColumnNames
        If _columnNames Is Nothing Then _columnNames = New _SPCSerasa.SPCSerasaColumnNames
        Return _columnNames
    End Function

#End Region

End Class
