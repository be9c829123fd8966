' Holds one set of mail server settings as pass-through properties, exposed to COM through an
' automatically generated dual interface. Ports are held as strings, so nothing here parses or
' range-checks them; that work is left to whoever consumes the values. The full constructor fills
' every field through the same setters that callers use one by one after the empty constructor.
' ColumnNames lazily creates and caches one column-name object.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfiguracaoEmailInfo
    Inherits Talledex.UAU.DAL.Info

    Private _ServidorSmtp_ConfEm As String
    ''' <summary>
    ''' Because this is a String, a value such as "abc" or an empty string is accepted here without
    ''' complaint.
    ''' </summary>
    Private _PortaSMTP_ConfEm As String
    Private _IPProxy_ConfEm As String
    Private _PortaProxy_ConfEm As String
    Private _UsrAlt_ConfEm As String
    ''' <summary>
    ''' This DateTime defaults to DateTime.MinValue rather than to Nothing when it is never set,
    ''' since it is a value type.
    ''' </summary>
    Private _DataAlt_ConfEm As DateTime
    ''' <summary>
    ''' Defaults to False when only the empty constructor has run.
    ''' </summary>
    Private _UsarSSL_confEm As Boolean

    Public Sub New()
    End Sub


    ''' <summary>
    ''' Assigns through the Overridable properties, so overriding setters in a subclass run before
    ''' the subclass constructor body.
    ''' </summary>
    Public Sub New(ByVal ServidorSmtp_ConfEm As String, ByVal PortaSMTP_ConfEm As String, ByVal IPProxy_ConfEm As String, ByVal PortaProxy_ConfEm As String, ByVal UsrAlt_ConfEm As String, ByVal DataAlt_ConfEm As DateTime, ByVal UsarSSL_confEm As Boolean)


        Me.ServidorSmtp_ConfEm = ServidorSmtp_ConfEm
        Me.PortaSMTP_ConfEm = PortaSMTP_ConfEm
        Me.IPProxy_ConfEm = IPProxy_ConfEm
        Me.PortaProxy_ConfEm = PortaProxy_ConfEm
        Me.UsrAlt_ConfEm = UsrAlt_ConfEm
        Me.DataAlt_ConfEm = DataAlt_ConfEm
        Me.UsarSSL_confEm = UsarSSL_confEm

    End Sub

    Public Overridable Property ServidorSmtp_ConfEm() As String
        Get
            Return _ServidorSmtp_ConfEm
        End Get
        Set(ByVal Value As String)
            _ServidorSmtp_ConfEm = Value
        End Set
    End Property

    Public Overridable Property PortaSMTP_ConfEm() As String
        Get
            Return _PortaSMTP_ConfEm
        End Get
        Set(ByVal Value As String)
            _PortaSMTP_ConfEm = Value
        End Set
    End Property

    Public Overridable Property IPProxy_ConfEm() As String
        Get
            Return _IPProxy_ConfEm
        End Get
        Set(ByVal Value As String)
            _IPProxy_ConfEm = Value
        End Set
    End Property

    Public Overridable Property PortaProxy_ConfEm() As String
        Get
            Return _PortaProxy_ConfEm
        End Get
        Set(ByVal Value As String)
            _PortaProxy_ConfEm = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_ConfEm() As String
        Get
            Return _UsrAlt_ConfEm
        End Get
        Set(ByVal Value As String)
            _UsrAlt_ConfEm = Value
        End Set
    End Property

    Public Overridable Property DataAlt_ConfEm() As DateTime
        Get
            Return _DataAlt_ConfEm
        End Get
        Set(ByVal Value As DateTime)
            _DataAlt_ConfEm = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored and returned unchanged, with no link to the port values kept in the other properties.
    ''' </summary>
    Public Overridable Property UsarSSL_confEm() As Boolean
        Get
            Return _UsarSSL_confEm
        End Get

        Set(ByVal Value As Boolean)
            _UsarSSL_confEm = Value
        End Set
    End Property


    Private _ColumnNames As _ConfiguracaoEmail.ConfiguracaoEmailColumnNames

    Public Function ColumnNames() As _ConfiguracaoEmail.ConfiguracaoEmailColumnNames

        ' Builds the column-name object once, on first use, then returns the cached reference on
        ' every later call.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ConfiguracaoEmail.ConfiguracaoEmailColumnNames
        End If

        Return _ColumnNames

    End Function


End Class
