''' <summary>
''' Keeps one record of nine values, among them two Long identifiers, a JSON string, creation and
''' change users and dates, an active flag and a configuration identifier string. DtAlt_ric is held
''' as a Nullable(Of DateTime): it is empty after the empty constructor, its getter throws until a
''' date is set, and its setter always fills it. The nine-argument constructor takes a plain
''' DateTime, so an object built through it always has DtAlt_ric filled. ColumnNames returns a
''' per-instance cached column-names object, and AutoDual publishes the members to COM as a dual
''' interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class RegrasInadimplenciaConfigInfo
    Inherits Talledex.UAU.DAL.Info
#Region "Atributos"
    Protected _Id_ric As Long
    ''' <summary>
    ''' A Long, the same type as Id_rin in RegrasInadimplenciaInfo. Nothing here checks that the two
    ''' values match.
    ''' </summary>
    Protected _IdRin_ric As Long
    ''' <summary>
    ''' Kept as plain text. Nothing in this class parses or validates the JSON, so malformed or
    ''' empty content is stored as given.
    ''' </summary>
    Protected _JSON_ric As String
    Protected _UsrCad_ric As String
    Protected _DtCad_ric As DateTime
    Protected _UsrAlt_ric As String
    ''' <summary>
    ''' Protected, so a derived class can reset this field to an empty Nullable directly, which the
    ''' public setter cannot do.
    ''' </summary>
    Protected _DtAlt_ric As Nullable(Of DateTime)
    Protected _Ativo_ric As Boolean
    Protected _IdConfigUau_ric As String
#End Region

#Region "Construtores"
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal Id_ric As Long, ByVal IdRin_ric As Long, ByVal JSON_ric As String, ByVal UsrCad_ric As String, ByVal DtCad_ric As DateTime, ByVal UsrAlt_ric As String, ByVal DtAlt_ric As DateTime, ByVal Ativo_ric As Boolean, ByVal IdConfigUau_ric As String)
        MyBase.New()
        Me.Id_ric = Id_ric
        Me.IdRin_ric = IdRin_ric
        Me.JSON_ric = JSON_ric
        Me.UsrCad_ric = UsrCad_ric
        Me.DtCad_ric = DtCad_ric
        Me.UsrAlt_ric = UsrAlt_ric
        Me.DtAlt_ric = DtAlt_ric
        Me.Ativo_ric = Ativo_ric
        Me.IdConfigUau_ric = IdConfigUau_ric
    End Sub

#End Region

#Region "Propriedades"
    Public Overridable Property Id_ric() As Long
        Get
            Return Me._Id_ric
        End Get
        Set(ByVal Value As Long)
            Me._Id_ric = Value
        End Set
    End Property

    Public Overridable Property IdRin_ric() As Long
        Get
            Return Me._IdRin_ric
        End Get
        Set(ByVal Value As Long)
            Me._IdRin_ric = Value
        End Set
    End Property

    Public Overridable Property JSON_ric() As String
        Get
            Return Me._JSON_ric
        End Get
        Set(ByVal Value As String)
            Me._JSON_ric = Value
        End Set
    End Property

    Public Overridable Property UsrCad_ric() As String
        Get
            Return Me._UsrCad_ric
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_ric = Value
        End Set
    End Property

    Public Overridable Property DtCad_ric() As DateTime
        Get
            Return Me._DtCad_ric
        End Get
        Set(ByVal Value As DateTime)
            Me._DtCad_ric = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_ric() As String
        Get
            Return Me._UsrAlt_ric
        End Get
        Set(ByVal Value As String)
            Me._UsrAlt_ric = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the stored date via .Value. Reading it before any assignment throws
    ''' InvalidOperationException, while Ativo_ric and DtCad_ric simply return their defaults.
    ''' </summary>
    Public Overridable Property DtAlt_ric() As DateTime
        Get
            Return Me._DtAlt_ric.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._DtAlt_ric = New System.Nullable(Of DateTime)(Value)
        End Set
    End Property

    Public Overridable Property Ativo_ric() As Boolean
        Get
            Return Me._Ativo_ric
        End Get
        Set(ByVal Value As Boolean)
            Me._Ativo_ric = Value
        End Set
    End Property

    Public Overridable Property IdConfigUau_ric() As String
        Get
            Return Me._IdConfigUau_ric
        End Get
        Set(ByVal Value As String)
            Me._IdConfigUau_ric = Value
        End Set
    End Property

#End Region

#Region "Metodos"
    ''' <summary>
    ''' Because the method is an instance method, the Static local is per object. It is created the
    ''' first time it is found Nothing and is reused afterwards.
    ''' </summary>
    Public Function ColumnNames() As _RegrasInadimplenciaConfig.RegrasInadimplenciaConfigColumnNames
        Static colunas As _RegrasInadimplenciaConfig.RegrasInadimplenciaConfigColumnNames
        If colunas Is Nothing Then colunas = New _RegrasInadimplenciaConfig.RegrasInadimplenciaConfigColumnNames
        Return colunas
    End Function
#End Region
End Class
