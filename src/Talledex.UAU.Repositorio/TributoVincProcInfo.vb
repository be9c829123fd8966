''' <summary>
''' Holds thirteen typed values behind Overridable properties, with a ColumnNames accessor that
''' caches its helper per instance, filled either by the empty constructor plus property assignments
''' or by the full constructor. Its fields are Protected, so subclasses can read and write the
''' stored values directly without going through the properties. NumCimp_tvp, TipoImposto_tvp and
''' DebitoScpInc_tvp are nullable in storage but not in their properties, so each throws on read
''' while empty.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class TributoVincProcInfo : Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Because these fields are Protected, a subclass that writes them directly skips any
    ''' overridden setter. It can also set the three nullable fields back to Nothing, after which
    ''' their getters throw.
    ''' </summary>
    Protected _Empresa_tvp As Int16
    Protected _NumTri_tvp As Int32
    Protected _TipoTri_tvp As Byte
    Protected _ObraProc_tvp As String
    Protected _NumProc_tvp As Int32
    Protected _NumParcProc_tvp As Int16
    ''' <summary>
    ''' Empty after the empty constructor. This class's own members only ever store a value into it,
    ''' through the setter or the full constructor.
    ''' </summary>
    Protected _NumCimp_tvp As Int32?
    Protected _CodPgto_tvp As String
    Protected _TipoImposto_tvp As Byte?
    Protected _CodPgtoVariacao_tvp As String
    Protected _Periodicidade_tvp As String
    Protected _DebitoScpInc_tvp As Byte?
    ''' <summary>
    ''' Starts as False after the empty constructor.
    ''' </summary>
    Protected _EnviarMIT_tvp As Boolean

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Me. picks the property over the same-named parameter. Each assignment runs the Overridable
    ''' setter, including any subclass override, before the subclass constructor body. The three
    ''' nullable fields always receive a value here.
    ''' </summary>
    Public Sub New(ByVal Empresa_tvp As Int16, ByVal NumTri_tvp As Int32, ByVal TipoTri_tvp As Byte, ByVal ObraProc_tvp As String, ByVal NumProc_tvp As Int32, ByVal NumParcProc_tvp As Int16, ByVal NumCimp_tvp As Int32, ByVal CodPgto_tvp As String, ByVal TipoImposto_tvp As Byte, ByVal CodPgtoVariacao_tvp As String, ByVal Periodicidade_tvp As String, ByVal DebitoScpInc_tvp As Byte, ByVal EnviarMIT_tvp As Boolean)
        Me.Empresa_tvp = Empresa_tvp
        Me.NumTri_tvp = NumTri_tvp
        Me.TipoTri_tvp = TipoTri_tvp
        Me.ObraProc_tvp = ObraProc_tvp
        Me.NumProc_tvp = NumProc_tvp
        Me.NumParcProc_tvp = NumParcProc_tvp
        Me.NumCimp_tvp = NumCimp_tvp
        Me.CodPgto_tvp = CodPgto_tvp
        Me.TipoImposto_tvp = TipoImposto_tvp
        Me.CodPgtoVariacao_tvp = CodPgtoVariacao_tvp
        Me.Periodicidade_tvp = Periodicidade_tvp
        Me.DebitoScpInc_tvp = DebitoScpInc_tvp
        Me.EnviarMIT_tvp = EnviarMIT_tvp
    End Sub

    Public Overridable Property Empresa_tvp() As Int16
        Get
            Return Me._Empresa_tvp
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_tvp = Value
        End Set
    End Property

    Public Overridable Property NumTri_tvp() As Int32
        Get
            Return Me._NumTri_tvp
        End Get
        Set(ByVal Value As Int32)
            Me._NumTri_tvp = Value
        End Set
    End Property

    Public Overridable Property TipoTri_tvp() As Byte
        Get
            Return Me._TipoTri_tvp
        End Get
        Set(ByVal Value As Byte)
            Me._TipoTri_tvp = Value
        End Set
    End Property

    Public Overridable Property ObraProc_tvp() As String
        Get
            Return Me._ObraProc_tvp
        End Get
        Set(ByVal Value As String)
            Me._ObraProc_tvp = Value
        End Set
    End Property

    Public Overridable Property NumProc_tvp() As Int32
        Get
            Return Me._NumProc_tvp
        End Get
        Set(ByVal Value As Int32)
            Me._NumProc_tvp = Value
        End Set
    End Property

    Public Overridable Property NumParcProc_tvp() As Int16
        Get
            Return Me._NumParcProc_tvp
        End Get
        Set(ByVal Value As Int16)
            Me._NumParcProc_tvp = Value
        End Set
    End Property

    ''' <summary>
    ''' Throws InvalidOperationException while _NumCimp_tvp has no value, since an empty Int32?
    ''' cannot be converted to Int32.
    ''' </summary>
    Public Overridable Property NumCimp_tvp() As Int32
        Get
            Return Me._NumCimp_tvp
        End Get
        Set(ByVal Value As Int32)
            Me._NumCimp_tvp = Value
        End Set
    End Property

    Public Overridable Property CodPgto_tvp() As String
        Get
            Return Me._CodPgto_tvp
        End Get
        Set(ByVal Value As String)
            Me._CodPgto_tvp = Value
        End Set
    End Property

    ''' <summary>
    ''' Same read-before-set rule: an empty Byte? field makes this getter throw instead of returning
    ''' 0.
    ''' </summary>
    Public Overridable Property TipoImposto_tvp() As Byte
        Get
            Return Me._TipoImposto_tvp
        End Get
        Set(ByVal Value As Byte)
            Me._TipoImposto_tvp = Value
        End Set
    End Property

    Public Overridable Property CodPgtoVariacao_tvp() As String
        Get
            Return Me._CodPgtoVariacao_tvp
        End Get
        Set(ByVal Value As String)
            Me._CodPgtoVariacao_tvp = Value
        End Set
    End Property

    Public Overridable Property Periodicidade_tvp() As String
        Get
            Return Me._Periodicidade_tvp
        End Get
        Set(ByVal Value As String)
            Me._Periodicidade_tvp = Value
        End Set
    End Property

    ''' <summary>
    ''' Same read-before-set rule as TipoImposto_tvp, including after a subclass sets the field to
    ''' Nothing.
    ''' </summary>
    Public Overridable Property DebitoScpInc_tvp() As Byte
        Get
            Return Me._DebitoScpInc_tvp
        End Get
        Set(ByVal Value As Byte)
            Me._DebitoScpInc_tvp = Value
        End Set
    End Property

    Public Overridable Property EnviarMIT_tvp() As Boolean
        Get
            Return Me._EnviarMIT_tvp
        End Get
        Set(ByVal Value As Boolean)
            Me._EnviarMIT_tvp = Value
        End Set
    End Property

    ''' <summary>
    ''' The Static local is kept per instance, so each object builds its TributoVincProcColumnNames
    ''' on the first call and returns it afterwards.
    ''' </summary>
    Public Function ColumnNames() As _TributoVincProc.TributoVincProcColumnNames
        Static cache As _TributoVincProc.TributoVincProcColumnNames
        If cache Is Nothing Then cache = New _TributoVincProc.TributoVincProcColumnNames()
        Return cache
    End Function

End Class
