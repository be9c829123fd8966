''' <summary>
''' Carries thirteen typed values in private fields, each read and written through an Overridable
''' property, with a ColumnNames accessor that builds its helper object once per instance. Values
''' arrive either one property at a time after the empty constructor, or all at once through the
''' full constructor, which calls each property setter in field order. CodEmp_trans, Datavenc_trans
''' and Valor_trans are backed by nullable fields while their properties are not, so those three
''' must be assigned before being read. The AutoDual attribute has COM generate a class interface
''' from these public members.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class TransporteInfo : Inherits Talledex.UAU.DAL.Info

    Private _Empresa_Trans As Int16
    Private _Numcot_trans As Int32
    Private _CodIns_trans As String
    Private _CapIns_Trans As String
    Private _CondPag_trans As Byte
    Private _CodForn_trans As Int32
    ''' <summary>
    ''' This field and the next two are nullable and have no value after the empty constructor until
    ''' their properties are set. The full constructor always supplies a value, because its matching
    ''' parameters are not nullable.
    ''' </summary>
    Private _CodEmp_trans As Int32?
    Private _Datavenc_trans As DateTime?
    Private _Valor_trans As Double?
    Private _Diluido_trans As Byte
    Private _HistLanc_Trans As String
    Private _CategMovFin_Trans As String
    Private _HistLancPago_Trans As String

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Each Me. assignment goes through the Overridable property setter, so a subclass's overridden
    ''' setters run during this constructor. The bare names are the parameters, which shadow the
    ''' same-named properties.
    ''' </summary>
    Public Sub New(ByVal Empresa_Trans As Int16, ByVal Numcot_trans As Int32, ByVal CodIns_trans As String, ByVal CapIns_Trans As String, ByVal CondPag_trans As Byte, ByVal CodForn_trans As Int32, ByVal CodEmp_trans As Int32, ByVal Datavenc_trans As DateTime, ByVal Valor_trans As Double, ByVal Diluido_trans As Byte, ByVal HistLanc_Trans As String, ByVal CategMovFin_Trans As String, ByVal HistLancPago_Trans As String)
        Me.Empresa_Trans = Empresa_Trans
        Me.Numcot_trans = Numcot_trans
        Me.CodIns_trans = CodIns_trans
        Me.CapIns_Trans = CapIns_Trans
        Me.CondPag_trans = CondPag_trans
        Me.CodForn_trans = CodForn_trans
        Me.CodEmp_trans = CodEmp_trans
        Me.Datavenc_trans = Datavenc_trans
        Me.Valor_trans = Valor_trans
        Me.Diluido_trans = Diluido_trans
        Me.HistLanc_Trans = HistLanc_Trans
        Me.CategMovFin_Trans = CategMovFin_Trans
        Me.HistLancPago_Trans = HistLancPago_Trans
    End Sub

    Public Overridable Property Empresa_Trans() As Int16
        Get
            Return Me._Empresa_Trans
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_Trans = Value
        End Set
    End Property

    Public Overridable Property Numcot_trans() As Int32
        Get
            Return Me._Numcot_trans
        End Get
        Set(ByVal Value As Int32)
            Me._Numcot_trans = Value
        End Set
    End Property

    Public Overridable Property CodIns_trans() As String
        Get
            Return Me._CodIns_trans
        End Get
        Set(ByVal Value As String)
            Me._CodIns_trans = Value
        End Set
    End Property

    Public Overridable Property CapIns_Trans() As String
        Get
            Return Me._CapIns_Trans
        End Get
        Set(ByVal Value As String)
            Me._CapIns_Trans = Value
        End Set
    End Property

    Public Overridable Property CondPag_trans() As Byte
        Get
            Return Me._CondPag_trans
        End Get
        Set(ByVal Value As Byte)
            Me._CondPag_trans = Value
        End Set
    End Property

    Public Overridable Property CodForn_trans() As Int32
        Get
            Return Me._CodForn_trans
        End Get
        Set(ByVal Value As Int32)
            Me._CodForn_trans = Value
        End Set
    End Property

    ''' <summary>
    ''' While the Int32? field has no value, the conversion to Int32 throws
    ''' InvalidOperationException. The setter always stores a value, so once the property is
    ''' assigned, the getter works.
    ''' </summary>
    Public Overridable Property CodEmp_trans() As Int32
        Get
            Return Me._CodEmp_trans
        End Get
        Set(ByVal Value As Int32)
            Me._CodEmp_trans = Value
        End Set
    End Property

    ''' <summary>
    ''' Same rule for the date: an unassigned DateTime? field makes this getter throw rather than
    ''' return DateTime.MinValue.
    ''' </summary>
    Public Overridable Property Datavenc_trans() As DateTime
        Get
            Return Me._Datavenc_trans
        End Get
        Set(ByVal Value As DateTime)
            Me._Datavenc_trans = Value
        End Set
    End Property

    ''' <summary>
    ''' Same rule for the amount: an unassigned Double? field makes this getter throw rather than
    ''' return 0.
    ''' </summary>
    Public Overridable Property Valor_trans() As Double
        Get
            Return Me._Valor_trans
        End Get
        Set(ByVal Value As Double)
            Me._Valor_trans = Value
        End Set
    End Property

    Public Overridable Property Diluido_trans() As Byte
        Get
            Return Me._Diluido_trans
        End Get
        Set(ByVal Value As Byte)
            Me._Diluido_trans = Value
        End Set
    End Property

    Public Overridable Property HistLanc_Trans() As String
        Get
            Return Me._HistLanc_Trans
        End Get
        Set(ByVal Value As String)
            Me._HistLanc_Trans = Value
        End Set
    End Property

    Public Overridable Property CategMovFin_Trans() As String
        Get
            Return Me._CategMovFin_Trans
        End Get
        Set(ByVal Value As String)
            Me._CategMovFin_Trans = Value
        End Set
    End Property

    Public Overridable Property HistLancPago_Trans() As String
        Get
            Return Me._HistLancPago_Trans
        End Get
        Set(ByVal Value As String)
            Me._HistLancPago_Trans = Value
        End Set
    End Property

    ''' <summary>
    ''' A Static local in a non-Shared method is kept per instance, so this builds one
    ''' TransporteColumnNames per TransporteInfo on the first call and returns that same object on
    ''' later calls.
    ''' </summary>
    Public Function ColumnNames() As _Transporte.TransporteColumnNames
        Static cache As _Transporte.TransporteColumnNames
        If cache Is Nothing Then cache = New _Transporte.TransporteColumnNames()
        Return cache
    End Function

End Class
