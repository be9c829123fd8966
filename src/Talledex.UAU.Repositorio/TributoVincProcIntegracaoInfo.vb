' Carries the six _tvp values as a property bag: each private field backs one Overridable property
' that passes values through with no checks, and the full constructor fills them all through those
' properties. No field is nullable, so a default-constructed instance reads zeros, and Nothing for
' ObraProc_tvp, instead of failing. ColumnNames hands out one lazily built
' TributoVincProcIntegracaoColumnNames from the DAL namespace, and nothing in the class ties that
' object to the stored values.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes COM generate a dual interface from the public members, so adding, removing or
''' reordering members changes the layout that early-bound COM clients were compiled against.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class TributoVincProcIntegracaoInfo
    Inherits Info

#Region "Property Change - Private Variables"
    Private _Empresa_tvp As Int16
    Private _NumTri_tvp As Int32
    Private _TipoTri_tvp As Byte
    Private _ObraProc_tvp As String
    Private _NumProc_tvp As Int32
    Private _NumParcProc_tvp As Int16
#End Region

#Region "Constructors"
    ''Construtor padrão
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Values go through the Overridable setters rather than straight into the fields, so a derived
    ''' class that overrides a setter sees these calls while the object is still being constructed.
    ''' </summary>
    Public Sub New(ByVal Empresa_tvp As Short, ByVal NumTri_tvp As System.Int32, ByVal TipoTri_tvp As Byte, ByVal ObraProc_tvp As String, ByVal NumProc_tvp As Int32, ByVal NumParcProc_tvp As Int16)
        Me.Empresa_tvp = Empresa_tvp
        Me.NumTri_tvp = NumTri_tvp
        Me.TipoTri_tvp = TipoTri_tvp
        Me.ObraProc_tvp = ObraProc_tvp
        Me.NumProc_tvp = NumProc_tvp
        Me.NumParcProc_tvp = NumParcProc_tvp
    End Sub
#End Region

#Region "Public Properties"
    Public Overridable Property Empresa_tvp() As Int16
        Get
            Return _Empresa_tvp
        End Get
        Set(ByVal value As Int16)
            _Empresa_tvp = value
        End Set
    End Property

    Public Overridable Property NumTri_tvp() As Int32
        Get
            Return _NumTri_tvp
        End Get
        Set(ByVal value As Int32)
            _NumTri_tvp = value
        End Set
    End Property

    Public Overridable Property TipoTri_tvp() As Byte
        Get
            Return _TipoTri_tvp
        End Get
        Set(ByVal value As Byte)
            _TipoTri_tvp = value
        End Set
    End Property

    Public Overridable Property ObraProc_tvp() As String
        Get
            Return _ObraProc_tvp
        End Get
        Set(ByVal value As String)
            _ObraProc_tvp = value
        End Set
    End Property

    Public Overridable Property NumProc_tvp() As Int32
        Get
            Return _NumProc_tvp
        End Get
        Set(ByVal value As Int32)
            _NumProc_tvp = value
        End Set
    End Property

    Public Overridable Property NumParcProc_tvp() As Int16
        Get
            Return _NumParcProc_tvp
        End Get
        Set(ByVal value As Int16)
            _NumParcProc_tvp = value
        End Set
    End Property

    Private cri As _TributoVincProcIntegracao.TributoVincProcIntegracaoColumnNames
    Public Function ColumnNames() As _TributoVincProcIntegracao.TributoVincProcIntegracaoColumnNames
        ' Built on the first call and cached in cri, so every later call on the same instance
        ' returns the same object.
        If cri Is Nothing Then cri = New _TributoVincProcIntegracao.TributoVincProcIntegracaoColumnNames()
        Return cri
    End Function

#End Region


End Class
