' Carries the values of one IntegracaoWebserviceHCM record, inherits Info, and exposes each field
' through an Overridable property with no checks or conversions. The empty constructor leaves the
' strings as Nothing, Num_iwh at 0 and DtAlteracao_iwh at the default DateTime. The full
' constructor sets all seven fields through their properties. ColumnNames returns a column-name
' object created on first use and kept per instance.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._IntegracaoWebserviceHCM

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class IntegracaoWebserviceHCMInfo
    Inherits Info

    ''' <summary>
    ''' The fields are Protected, so derived classes can change them without passing through the
    ''' Overridable properties.
    ''' </summary>
    Protected _Num_iwh As Integer
    Protected _UrlWebService_iwh As String
    Protected _UsuarioHCM_iwh As String
    ''' <summary>
    ''' Stored and returned exactly as given; nothing in this class transforms the value.
    ''' </summary>
    Protected _SenhaHCM_iwh As String
    Protected _UsrAlteracao_iwh As String
    Protected _DtAlteracao_iwh As DateTime
    Protected _IDIntegracao_iwh As String

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so a derived class's overrides run during
    ''' construction.
    ''' </summary>
    Public Sub New(Num_iwh As Integer, UrlWebService_iwh As String, UsuarioHCM_iwh As String, SenhaHCM_iwh As String, UsrAlteracao_iwh As String, DtAlteracao_iwh As DateTime, IDIntegracao_iwh As String)
        Me.Num_iwh = Num_iwh
        Me.UrlWebService_iwh = UrlWebService_iwh
        Me.UsuarioHCM_iwh = UsuarioHCM_iwh
        Me.SenhaHCM_iwh = SenhaHCM_iwh
        Me.UsrAlteracao_iwh = UsrAlteracao_iwh
        Me.DtAlteracao_iwh = DtAlteracao_iwh
        Me.IDIntegracao_iwh = IDIntegracao_iwh
    End Sub

    Public Overridable Property Num_iwh() As Integer
        Get
            Return _Num_iwh
        End Get
        Set(value As Integer)
            _Num_iwh = value
        End Set
    End Property

    Public Overridable Property UrlWebService_iwh() As String
        Get
            Return _UrlWebService_iwh
        End Get
        Set(value As String)
            _UrlWebService_iwh = value
        End Set
    End Property

    Public Overridable Property UsuarioHCM_iwh() As String
        Get
            Return _UsuarioHCM_iwh
        End Get
        Set(value As String)
            _UsuarioHCM_iwh = value
        End Set
    End Property

    Public Overridable Property SenhaHCM_iwh() As String
        Get
            Return _SenhaHCM_iwh
        End Get
        Set(value As String)
            _SenhaHCM_iwh = value
        End Set
    End Property

    Public Overridable Property UsrAlteracao_iwh() As String
        Get
            Return _UsrAlteracao_iwh
        End Get
        Set(value As String)
            _UsrAlteracao_iwh = value
        End Set
    End Property

    Public Overridable Property DtAlteracao_iwh() As DateTime
        Get
            Return _DtAlteracao_iwh
        End Get
        Set(value As DateTime)
            _DtAlteracao_iwh = value
        End Set
    End Property

    Public Overridable Property IDIntegracao_iwh() As String
        Get
            Return _IDIntegracao_iwh
        End Get
        Set(value As String)
            _IDIntegracao_iwh = value
        End Set
    End Property

    ''' <summary>
    ''' The first call creates IntegracaoWebserviceHCMColumnNames in a per-instance Static local,
    ''' and later calls on this object return that same object.
    ''' </summary>
    Function ColumnNames() As IntegracaoWebserviceHCMColumnNames
        Static _Colunas As IntegracaoWebserviceHCMColumnNames
        If _Colunas Is Nothing Then
            _Colunas = New IntegracaoWebserviceHCMColumnNames
        End If
        Return _Colunas
    End Function
End Class
