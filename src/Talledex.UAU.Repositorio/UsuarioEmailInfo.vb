''' <summary>
''' Holds nine string values as overridable properties with a dual class interface generated for
''' COM. Their backing fields are Protected, so a derived class can read or write them without going
''' through the properties. Values arrive through the empty constructor and individual assignments,
''' or all together through the nine-argument constructor, which routes each one through its setter.
''' No property validates, trims or transforms what it stores, and any field never assigned stays
''' Nothing. ColumnNames returns a column-names object created on the first call and kept for that
''' instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class UsuarioEmailInfo
    Inherits Talledex.UAU.DAL.Info

#Region " Constructors "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' All nine parameters are Strings bound by position, so the compiler cannot catch two swapped
    ''' arguments. This order, with ServidorSmtp_UsrEmail first and Remetente_UsrEmail last, is the
    ''' only contract callers have.
    ''' </summary>
    Public Sub New(ByVal ServidorSmtp_UsrEmail As String, ByVal Usr_UsrEmail As String, ByVal UsuarioSMTP_UsrEmail As String, ByVal SenhaSMTP_UsrEmail As String, ByVal UsuarioProxy_UsrEmail As String, ByVal SenhaProxy_UsrEmail As String, ByVal TipoEnvio_UsrEmail As String, ByVal Token_UsrEmail As String, ByVal Remetente_UsrEmail As String)
        Me.ServidorSmtp_UsrEmail = ServidorSmtp_UsrEmail
        Me.Usr_UsrEmail = Usr_UsrEmail
        Me.UsuarioSMTP_UsrEmail = UsuarioSMTP_UsrEmail
        Me.SenhaSMTP_UsrEmail = SenhaSMTP_UsrEmail
        Me.UsuarioProxy_UsrEmail = UsuarioProxy_UsrEmail
        Me.SenhaProxy_UsrEmail = SenhaProxy_UsrEmail
        Me.TipoEnvio_UsrEmail = TipoEnvio_UsrEmail
        Me.Token_UsrEmail = Token_UsrEmail
        Me.Remetente_UsrEmail = Remetente_UsrEmail
    End Sub
#End Region

#Region " Public Properties "
    ''' <summary>
    ''' Protected rather than Private. A subclass that overrides a property can still assign this
    ''' field directly, and in that case the overriding setter's logic is skipped.
    ''' </summary>
    Protected _ServidorSmtp_UsrEmail As String
    Public Overridable Property ServidorSmtp_UsrEmail() As String
        Get
            Return _ServidorSmtp_UsrEmail
        End Get
        Set(ByVal Value As String)
            _ServidorSmtp_UsrEmail = Value
        End Set
    End Property

    Protected _Usr_UsrEmail As String
    Public Overridable Property Usr_UsrEmail() As String
        Get
            Return _Usr_UsrEmail
        End Get
        Set(ByVal Value As String)
            _Usr_UsrEmail = Value
        End Set
    End Property

    Protected _UsuarioSMTP_UsrEmail As String
    Public Overridable Property UsuarioSMTP_UsrEmail() As String
        Get
            Return _UsuarioSMTP_UsrEmail
        End Get
        Set(ByVal Value As String)
            _UsuarioSMTP_UsrEmail = Value
        End Set
    End Property

    Protected _SenhaSMTP_UsrEmail As String
    Public Overridable Property SenhaSMTP_UsrEmail() As String
        Get
            Return _SenhaSMTP_UsrEmail
        End Get
        Set(ByVal Value As String)
            _SenhaSMTP_UsrEmail = Value
        End Set
    End Property

    Protected _UsuarioProxy_UsrEmail As String
    Public Overridable Property UsuarioProxy_UsrEmail() As String
        Get
            Return _UsuarioProxy_UsrEmail
        End Get
        Set(ByVal Value As String)
            _UsuarioProxy_UsrEmail = Value
        End Set
    End Property

    Protected _SenhaProxy_UsrEmail As String
    Public Overridable Property SenhaProxy_UsrEmail() As String
        Get
            Return _SenhaProxy_UsrEmail
        End Get
        Set(ByVal Value As String)
            _SenhaProxy_UsrEmail = Value
        End Set
    End Property

    ''' <summary>
    ''' TipoEnvio_UsrEmail is free text; nothing here restricts it to a fixed set of values.
    ''' </summary>
    Protected _TipoEnvio_UsrEmail As String
    Public Overridable Property TipoEnvio_UsrEmail() As String
        Get
            Return _TipoEnvio_UsrEmail
        End Get
        Set(ByVal Value As String)
            _TipoEnvio_UsrEmail = Value
        End Set
    End Property

    Protected _Token_UsrEmail As String
    Public Overridable Property Token_UsrEmail() As String
        Get
            Return _Token_UsrEmail
        End Get
        Set(ByVal Value As String)
            _Token_UsrEmail = Value
        End Set
    End Property

    Protected _Remetente_UsrEmail As String
    Public Overridable Property Remetente_UsrEmail() As String
        Get
            Return _Remetente_UsrEmail
        End Get
        Set(ByVal Value As String)
            _Remetente_UsrEmail = Value
        End Set
    End Property
#End Region

#Region " Public Methods "
    Public Function ColumnNames() As _UsuarioEmail.UsuarioEmailColumnNames
        ' Created once per UsuarioEmailInfo instance, with the same reference returned on later
        ' calls.
        Static columnNamesInstance As _UsuarioEmail.UsuarioEmailColumnNames
        If columnNamesInstance Is Nothing Then
            columnNamesInstance = New _UsuarioEmail.UsuarioEmailColumnNames()
        End If
        Return columnNamesInstance
    End Function
#End Region

End Class
