''' <summary>
''' Carries one set of values behind overridable properties with Protected backing fields, populated
''' either member by member after New() or by a constructor taking every value. DataAcompFim_acv,
''' RespPes_acv, MotoristaPes_acv and MunicipioAcomp_acv store Nullable values but expose plain
''' types. Through those properties a value can be written but never cleared, and an unset one
''' raises InvalidOperationException on read. ColumnNames returns one lazily created
''' _AcompContratoVenda.AcompContratoVendaColumnNames per instance, and AutoDual publishes the
''' public members as a dual COM interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AcompContratoVendaInfo
Inherits Talledex.UAU.DAL.Info

#Region " Variáveis Locais "

    ''' <summary>
    ''' Protected, so a derived class can read and write these fields directly. That skips any
    ''' property override, and it is the only route by which a Nullable field here can be set back
    ''' to Nothing.
    ''' </summary>
    Protected _Empresa_acv As Int16
    Protected _Obra_acv As String
    Protected _NumContrato_acv As Int32
    Protected _NumAcomp_acv As Int32
    ''' <summary>
    ''' A plain Date, so it holds DateTime.MinValue until assigned, whereas the end date beside it
    ''' stays empty.
    ''' </summary>
    Protected _DataAcomp_acv As Date
    ''' <summary>
    ''' Empty until assigned; on an instance built by New(), reading DataAcompFim_acv before setting
    ''' it throws.
    ''' </summary>
    Protected _DataAcompFim_acv As Nullable(Of Date)
    Protected _UsrAcomp_acv As String
    ''' <summary>
    ''' A plain Byte, so it reads 0 until assigned and accepts only 0 through 255.
    ''' </summary>
    Protected _Aprovado_acv As Byte
    Protected _ObsEntrega_acv As String
    Protected _Placa_acv As String
    ''' <summary>
    ''' Nullable like _MotoristaPes_acv and _MunicipioAcomp_acv, so all three start without a value
    ''' under New().
    ''' </summary>
    Protected _RespPes_acv As Nullable(Of Int32)
    Protected _UfPlaca_acv As String
    Protected _MotoristaPes_acv As Nullable(Of Int32)
    Protected _ObraVenda_acv As String
    Protected _MunicipioAcomp_acv As Nullable(Of Int32)

#End Region

#Region " Construtores "

    ''' <summary>
    ''' Leaves all four Nullable fields empty and every other field at its type default.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Every argument is a plain type, so DataAcompFim_acv, RespPes_acv, MotoristaPes_acv and
    ''' MunicipioAcomp_acv all end with HasValue True; passing 0 stores 0, not empty.
    ''' </summary>
    Public Sub New(ByVal Empresa_acv As Int16, ByVal Obra_acv As String, ByVal NumContrato_acv As Int32, ByVal NumAcomp_acv As Int32, ByVal DataAcomp_acv As Date, ByVal DataAcompFim_acv As Date, ByVal UsrAcomp_acv As String, ByVal Aprovado_acv As Byte, ByVal ObsEntrega_acv As String, ByVal Placa_acv As String, ByVal RespPes_acv As Int32, ByVal UfPlaca_acv As String, ByVal MotoristaPes_acv As Int32, ByVal ObraVenda_acv As String, ByVal MunicipioAcomp_acv As Int32)
        MyBase.New()
        ' Assigns through the Overridable properties, so a subclass override runs here before the
        ' subclass constructor body. Me. separates each property from its same-named parameter.
        Me.Empresa_acv = Empresa_acv
        Me.Obra_acv = Obra_acv
        Me.NumContrato_acv = NumContrato_acv
        Me.NumAcomp_acv = NumAcomp_acv
        Me.DataAcomp_acv = DataAcomp_acv
        Me.DataAcompFim_acv = DataAcompFim_acv
        Me.UsrAcomp_acv = UsrAcomp_acv
        Me.Aprovado_acv = Aprovado_acv
        Me.ObsEntrega_acv = ObsEntrega_acv
        Me.Placa_acv = Placa_acv
        Me.RespPes_acv = RespPes_acv
        Me.UfPlaca_acv = UfPlaca_acv
        Me.MotoristaPes_acv = MotoristaPes_acv
        Me.ObraVenda_acv = ObraVenda_acv
        Me.MunicipioAcomp_acv = MunicipioAcomp_acv
    End Sub

#End Region

#Region " Propriedades "

    Public Overridable Property Empresa_acv() As Int16
        Get
            Return _Empresa_acv
        End Get
        Set(ByVal Value As Int16)
            _Empresa_acv = Value
        End Set
    End Property

    Public Overridable Property Obra_acv() As String
        Get
            Return _Obra_acv
        End Get
        Set(ByVal Value As String)
            _Obra_acv = Value
        End Set
    End Property

    Public Overridable Property NumContrato_acv() As Int32
        Get
            Return _NumContrato_acv
        End Get
        Set(ByVal Value As Int32)
            _NumContrato_acv = Value
        End Set
    End Property

    Public Overridable Property NumAcomp_acv() As Int32
        Get
            Return _NumAcomp_acv
        End Get
        Set(ByVal Value As Int32)
            _NumAcomp_acv = Value
        End Set
    End Property

    Public Overridable Property DataAcomp_acv() As Date
        Get
            Return _DataAcomp_acv
        End Get
        Set(ByVal Value As Date)
            _DataAcomp_acv = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter converts the Nullable Date to Date. It returns the stored end date or raises
    ''' InvalidOperationException when there is none.
    ''' </summary>
    Public Overridable Property DataAcompFim_acv() As Date
        Get
            Return _DataAcompFim_acv
        End Get
        Set(ByVal Value As Date)
            _DataAcompFim_acv = Value
        End Set
    End Property

    Public Overridable Property UsrAcomp_acv() As String
        Get
            Return _UsrAcomp_acv
        End Get
        Set(ByVal Value As String)
            _UsrAcomp_acv = Value
        End Set
    End Property

    Public Overridable Property Aprovado_acv() As Byte
        Get
            Return _Aprovado_acv
        End Get
        Set(ByVal Value As Byte)
            _Aprovado_acv = Value
        End Set
    End Property

    Public Overridable Property ObsEntrega_acv() As String
        Get
            Return _ObsEntrega_acv
        End Get
        Set(ByVal Value As String)
            _ObsEntrega_acv = Value
        End Set
    End Property

    Public Overridable Property Placa_acv() As String
        Get
            Return _Placa_acv
        End Get
        Set(ByVal Value As String)
            _Placa_acv = Value
        End Set
    End Property

    ''' <summary>
    ''' With 15 stored the getter returns 15. An empty field makes it throw, and the setter can only
    ''' store a value.
    ''' </summary>
    Public Overridable Property RespPes_acv() As Int32
        Get
            Return _RespPes_acv
        End Get
        Set(ByVal Value As Int32)
            _RespPes_acv = Value
        End Set
    End Property

    Public Overridable Property UfPlaca_acv() As String
        Get
            Return _UfPlaca_acv
        End Get
        Set(ByVal Value As String)
            _UfPlaca_acv = Value
        End Set
    End Property

    ''' <summary>
    ''' Same narrowing as RespPes_acv, from Nullable(Of Int32) to Int32.
    ''' </summary>
    Public Overridable Property MotoristaPes_acv() As Int32
        Get
            Return _MotoristaPes_acv
        End Get
        Set(ByVal Value As Int32)
            _MotoristaPes_acv = Value
        End Set
    End Property

    Public Overridable Property ObraVenda_acv() As String
        Get
            Return _ObraVenda_acv
        End Get
        Set(ByVal Value As String)
            _ObraVenda_acv = Value
        End Set
    End Property

    ''' <summary>
    ''' Same narrowing as RespPes_acv. A subclass can still clear the value through the Protected
    ''' field.
    ''' </summary>
    Public Overridable Property MunicipioAcomp_acv() As Int32
        Get
            Return _MunicipioAcomp_acv
        End Get
        Set(ByVal Value As Int32)
            _MunicipioAcomp_acv = Value
        End Set
    End Property

#End Region

#Region " Classes Internas "

    Private _ColumnNames As _AcompContratoVenda.AcompContratoVendaColumnNames

    ''' <summary>
    ''' Lazily creates the column-name object and returns the same instance on each later call for
    ''' this object.
    ''' </summary>
    Public Function ColumnNames() As _AcompContratoVenda.AcompContratoVendaColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _AcompContratoVenda.AcompContratoVendaColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
