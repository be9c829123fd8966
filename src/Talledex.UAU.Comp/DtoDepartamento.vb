''' <summary>
''' Holds one department's entry in an approval flow as a COM-visible data object: company and
''' department codes, approval order, sequence flags, approving user, job role and a justification
''' number. Every public property reads or writes a private field directly, except
''' NumJustificativaAprov, which exposes the integer justification number as text. The approving
''' user can be reached through two public properties that share one field.
''' </summary>
<ComClass()>
Public Class DtoDepartamento
    Implements IDisposable

    Private _OrdemAprovacao As Integer
    Private _CodigoEmpresa As Short
    Private _CodigoDepartamento As String
    Private _Departamento As String
    Private _ControlaSequencia As Boolean
    Private _IsSequencia As Boolean
    ''' <summary>
    ''' This is the only store behind both _UsuarioAprovacao and UsuarioAprovacao, so a write
    ''' through either property changes what the other returns.
    ''' </summary>
    Private __UsuarioAprovacao As String
    Public Property _UsuarioAprovacao() As String
        Get
            Return __UsuarioAprovacao
        End Get
        Set(value As String)
            __UsuarioAprovacao = value
        End Set
    End Property
    Private _CodigoCargo As String
    Private _DescricaoCargo As String
    Private __NumJustificativaAprov As Integer
    Property _NumJustificativaAprov() As Integer
        Get
            Return __NumJustificativaAprov
        End Get
        Set(ByVal value As Integer)
            __NumJustificativaAprov = value
        End Set
    End Property

    Public Property OrdemAprovacao() As Integer
        Get
            Return _OrdemAprovacao
        End Get
        Set(ByVal value As Integer)
            _OrdemAprovacao = value
        End Set
    End Property

    Public Property CodigoEmpresa() As Short
        Get
            Return _CodigoEmpresa
        End Get
        Set(ByVal value As Short)
            _CodigoEmpresa = value
        End Set
    End Property

    Public Property CodigoDepartamento() As String
        Get
            Return _CodigoDepartamento
        End Get
        Set(ByVal value As String)
            _CodigoDepartamento = value
        End Set
    End Property

    Public Property Departamento() As String
        Get
            Return _Departamento
        End Get
        Set(ByVal value As String)
            _Departamento = value
        End Set
    End Property

    Public Property ControlaSequencia() As Boolean
        Get
            Return _ControlaSequencia
        End Get
        Set(ByVal value As Boolean)
            _ControlaSequencia = value
        End Set
    End Property

    Public Property IsSequencia() As Boolean
        Get
            Return _IsSequencia
        End Get
        Set(ByVal value As Boolean)
            _IsSequencia = value
        End Set
    End Property

    ''' <summary>
    ''' This reads and writes through the _UsuarioAprovacao property rather than the field, which
    ''' keeps both public names in step.
    ''' </summary>
    Public Property UsuarioAprovacao() As String
        Get
            Return _UsuarioAprovacao
        End Get
        Set(ByVal value As String)
            _UsuarioAprovacao = value
        End Set
    End Property

    Public Property CodigoCargo() As String
        Get
            Return _CodigoCargo
        End Get
        Set(ByVal value As String)
            _CodigoCargo = value
        End Set
    End Property

    Public Property DescricaoCargo() As String
        Get
            Return _DescricaoCargo
        End Get
        Set(ByVal value As String)
            _DescricaoCargo = value
        End Set
    End Property

    ''' <summary>
    ''' This is a text view of the integer justification number. Reading it before any value is set
    ''' gives "0". Setting "2.7" stores 3 because CInt rounds. Non-numeric text makes CInt throw,
    ''' and the stored number stays unchanged.
    ''' </summary>
    Public Property NumJustificativaAprov() As String
        Get
            Return CStr(_NumJustificativaAprov)
        End Get
        Set(ByVal value As String)
            _NumJustificativaAprov = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' The object holds no resources, so disposal only suppresses finalization and leaves every
    ''' field as it was.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

End Class
