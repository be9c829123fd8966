' Holds one record of corporate e-mail sending settings as a plain data object derived from the
' DAL Info base. The record covers the sender address and name, SMTP server, user and password, a
' send-type string, a token, and who last changed it and when. Values come in through the full
' constructor or one property at a time. Each property reads or writes its protected backing field
' directly, with no validation or conversion. ColumnNames hands out a column-name helper that is
' built on the first request and reused by the same instance afterwards.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members. Adding, removing or
''' reordering properties therefore changes that interface for any COM caller built against it.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EmailCorporativoInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' These fields are Protected, so a derived class can read or write them directly and bypass
    ''' the overridable properties. After the empty constructor the strings are Nothing and the Date
    ''' field is Date.MinValue.
    ''' </summary>
    Protected _EmailRemetente_EmailCorp As String
    Protected _ServidorSMTP_EmailCorp As String
    Protected _NomeRemetente_EmailCorp As String
    Protected _UsuarioSMTP_EmailCorp As String
    Protected _SenhaSMTP_EmailCorp As String
    Protected _DataAlt_EmailCorp As Date
    Protected _UsrAlt_EmailCorp As String
    Protected _TipoEnvio_EmailCorp As String
    Protected _Token_EmailCorp As String

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Arguments are positional and seven of them are String, so swapping two of them compiles and
    ''' stores values in the wrong properties. Each argument is assigned through its Overridable
    ''' property, not its field, so an override in a derived class runs here, before that class's
    ''' own field initializers.
    ''' </summary>
    Public Sub New(EmailRemetente_EmailCorp As String, ServidorSMTP_EmailCorp As String, NomeRemetente_EmailCorp As String, UsuarioSMTP_EmailCorp As String, SenhaSMTP_EmailCorp As String, DataAlt_EmailCorp As Date, UsrAlt_EmailCorp As String, TipoEnvio_EmailCorp As String, Token_EmailCorp As String)
        Me.EmailRemetente_EmailCorp = EmailRemetente_EmailCorp
        Me.ServidorSMTP_EmailCorp = ServidorSMTP_EmailCorp
        Me.NomeRemetente_EmailCorp = NomeRemetente_EmailCorp
        Me.UsuarioSMTP_EmailCorp = UsuarioSMTP_EmailCorp
        Me.SenhaSMTP_EmailCorp = SenhaSMTP_EmailCorp
        Me.DataAlt_EmailCorp = DataAlt_EmailCorp
        Me.UsrAlt_EmailCorp = UsrAlt_EmailCorp
        Me.TipoEnvio_EmailCorp = TipoEnvio_EmailCorp
        Me.Token_EmailCorp = Token_EmailCorp
    End Sub


    Public Overridable Property EmailRemetente_EmailCorp() As String

        Get
            Return _EmailRemetente_EmailCorp
        End Get
        Set(ByVal Value As String)
            _EmailRemetente_EmailCorp = Value
        End Set
    End Property
    Public Overridable Property ServidorSMTP_EmailCorp() As String

        Get
            Return _ServidorSMTP_EmailCorp
        End Get
        Set(ByVal Value As String)
            _ServidorSMTP_EmailCorp = Value
        End Set
    End Property
    Public Overridable Property NomeRemetente_EmailCorp() As String

        Get
            Return _NomeRemetente_EmailCorp
        End Get
        Set(ByVal Value As String)
            _NomeRemetente_EmailCorp = Value
        End Set
    End Property
    Public Overridable Property UsuarioSMTP_EmailCorp() As String

        Get
            Return _UsuarioSMTP_EmailCorp
        End Get
        Set(ByVal Value As String)
            _UsuarioSMTP_EmailCorp = Value
        End Set
    End Property
    Public Overridable Property SenhaSMTP_EmailCorp() As String

        Get
            Return _SenhaSMTP_EmailCorp
        End Get
        Set(ByVal Value As String)
            _SenhaSMTP_EmailCorp = Value
        End Set
    End Property
    Public Overridable Property DataAlt_EmailCorp() As Date

        Get
            Return _DataAlt_EmailCorp
        End Get
        Set(ByVal Value As Date)
            _DataAlt_EmailCorp = Value
        End Set
    End Property
    Public Overridable Property UsrAlt_EmailCorp() As String

        Get
            Return _UsrAlt_EmailCorp
        End Get
        Set(ByVal Value As String)
            _UsrAlt_EmailCorp = Value
        End Set
    End Property
    Public Overridable Property TipoEnvio_EmailCorp() As String

        Get
            Return _TipoEnvio_EmailCorp
        End Get
        Set(ByVal Value As String)
            _TipoEnvio_EmailCorp = Value
        End Set
    End Property
    Public Overridable Property Token_EmailCorp() As String

        Get
            Return _Token_EmailCorp
        End Get
        Set(ByVal Value As String)
            _Token_EmailCorp = Value
        End Set
    End Property

    Private _ColumnNames As _EmailCorporativo.EmailCorporativoColumnNames
    ''' <summary>
    ''' The helper is created on the first call, and every later call on this instance returns that
    ''' same object; each Info object keeps its own.
    ''' </summary>
    Public Function ColumnNames() As _EmailCorporativo.EmailCorporativoColumnNames

        If _ColumnNames Is Nothing Then _ColumnNames = New _EmailCorporativo.EmailCorporativoColumnNames

        Return _ColumnNames

    End Function

End Class
