' Carries the eight _uanu values as a property bag whose fields back Overridable pass-through
' properties, filled one by one or all at once by the full constructor. NumCim_uanu is the only
' value kept as a nullable: its field can be empty while the public property exposes a plain
' Int32, so reading it depends on a prior set. ColumnNames returns a lazily built, per-instance
' UnidadeAnuncioColumnNames from the DAL namespace.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class UnidadeAnuncioInfo
    Inherits Info

#Region "Property Change - Private Variables"
    Private _Empresa_uanu As Int16
    Private _ProdUdt_uanu As Int32
    Private _NumPerUdt_uanu As Int32
    Private _NumAnu_uanu As Int32
    Private _ValAnuncio_uanu As Double
    Private _Anuncio_uanu As String
    Private _TipoContrato_uanu As Byte
    ''' <summary>
    ''' Empty on a default-constructed instance; the setter's Int32 argument always gives it a
    ''' value, and no member shown here clears it back to Nothing.
    ''' </summary>
    Private _NumCim_uanu As Int32?
#End Region

#Region "Constructors"
    ''Construtor padrão
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Every parameter is non-nullable, so after this constructor _NumCim_uanu has a value and the
    ''' NumCim_uanu getter no longer throws; the assignments run through the Overridable setters,
    ''' which a subclass override would intercept.
    ''' </summary>
    Public Sub New(ByVal Empresa_uanu As Short, ByVal ProdUdt_uanu As System.Int32, ByVal NumPerUdt_uanu As System.Int32, ByVal NumAnu_uanu As System.Int32, ByVal ValAnuncio_uanu As Double, ByVal Anuncio_uanu As String, ByVal TipoContrato_uanu As Byte, ByVal NumCim_uanu As Int32)
        Me.Empresa_uanu = Empresa_uanu
        Me.ProdUdt_uanu = ProdUdt_uanu
        Me.NumPerUdt_uanu = NumPerUdt_uanu
        Me.NumAnu_uanu = NumAnu_uanu
        Me.ValAnuncio_uanu = ValAnuncio_uanu
        Me.Anuncio_uanu = Anuncio_uanu
        Me.TipoContrato_uanu = TipoContrato_uanu
        Me.NumCim_uanu = NumCim_uanu
    End Sub
#End Region

#Region "Public Properties"
    Public Overridable Property Empresa_uanu() As Int16
        Get
            Return _Empresa_uanu
        End Get
        Set(ByVal value As Int16)
            _Empresa_uanu = value
        End Set
    End Property

    Public Overridable Property ProdUdt_uanu() As Int32
        Get
            Return _ProdUdt_uanu
        End Get
        Set(ByVal value As Int32)
            _ProdUdt_uanu = value
        End Set
    End Property

    Public Overridable Property NumPerUdt_uanu() As Int32
        Get
            Return _NumPerUdt_uanu
        End Get
        Set(ByVal value As Int32)
            _NumPerUdt_uanu = value
        End Set
    End Property

    Public Overridable Property NumAnu_uanu() As Int32
        Get
            Return _NumAnu_uanu
        End Get
        Set(ByVal value As Int32)
            _NumAnu_uanu = value
        End Set
    End Property

    Public Overridable Property ValAnuncio_uanu() As Double
        Get
            Return _ValAnuncio_uanu
        End Get
        Set(ByVal value As Double)
            _ValAnuncio_uanu = value
        End Set
    End Property

    Public Overridable Property Anuncio_uanu() As String
        Get
            Return _Anuncio_uanu
        End Get
        Set(ByVal value As String)
            _Anuncio_uanu = value
        End Set
    End Property

    Public Overridable Property TipoContrato_uanu() As Byte
        Get
            Return _TipoContrato_uanu
        End Get
        Set(ByVal value As Byte)
            _TipoContrato_uanu = value
        End Set
    End Property

    Public Overridable Property NumCim_uanu() As Int32
        Get
            ' .Value throws InvalidOperationException when the field is empty, for example on a
            ' New() instance whose NumCim_uanu was never set; the other getters in this class
            ' return their type defaults instead.
            Return _NumCim_uanu.Value
        End Get
        Set(ByVal value As Int32)
            _NumCim_uanu = value
        End Set
    End Property

    Private crj As _UnidadeAnuncio.UnidadeAnuncioColumnNames
    Public Function ColumnNames() As _UnidadeAnuncio.UnidadeAnuncioColumnNames
        ' Created on the first call and stored in crj; later calls hand back that same instance.
        If crj Is Nothing Then crj = New _UnidadeAnuncio.UnidadeAnuncioColumnNames()
        Return crj
    End Function

#End Region


End Class
