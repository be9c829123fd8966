''' <summary>
''' Holds one eight-field record: an Int32 code, a DateTime, four strings and two more Int32 codes.
''' The values are set by the full constructor or one by one. The backing fields are Protected, so
''' subclasses can reach them directly. ColumnNames lazily creates and reuses a
''' LogWebhookColumnNames. AutoDual exposes the members to COM.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class LogWebhookInfo
    Inherits UAU.DAL.Info
    Public Sub New()
    End Sub
    Public Sub New(ByVal Codigo_logwk As Int32, ByVal Data_logwk As DateTime, ByVal UrlRequest_logwk As String, ByVal StatusRequest_logwk As String, ByVal PayloadBody_logwk As String, ByVal PayloadResponse_logwk As String, ByVal CodEvRequest_logwk As Int32, ByVal CodWebhook_logwk As Int32)
        Me.Codigo_logwk = Codigo_logwk
        Me.Data_logwk = Data_logwk
        Me.UrlRequest_logwk = UrlRequest_logwk
        Me.StatusRequest_logwk = StatusRequest_logwk
        Me.PayloadBody_logwk = PayloadBody_logwk
        Me.PayloadResponse_logwk = PayloadResponse_logwk
        Me.CodEvRequest_logwk = CodEvRequest_logwk
        Me.CodWebhook_logwk = CodWebhook_logwk
    End Sub
    ''' <summary>
    ''' Protected backing fields let a subclass write _Codigo_logwk and the rest without going
    ''' through any overridden setter. The constructor, by contrast, always goes through the
    ''' properties.
    ''' </summary>
    Protected _Codigo_logwk As Int32
    Public Overridable Property Codigo_logwk() As Int32
        Get
            Return _Codigo_logwk
        End Get
        Set(ByVal Value As Int32)
            _Codigo_logwk = Value
        End Set
    End Property
    Protected _Data_logwk As DateTime
    Public Overridable Property Data_logwk() As DateTime
        Get
            Return _Data_logwk
        End Get
        Set(ByVal Value As DateTime)
            _Data_logwk = Value
        End Set
    End Property
    Protected _UrlRequest_logwk As String
    Public Overridable Property UrlRequest_logwk() As String
        Get
            Return _UrlRequest_logwk
        End Get
        Set(ByVal Value As String)
            _UrlRequest_logwk = Value
        End Set
    End Property
    Protected _StatusRequest_logwk As String
    Public Overridable Property StatusRequest_logwk() As String
        Get
            Return _StatusRequest_logwk
        End Get
        Set(ByVal Value As String)
            _StatusRequest_logwk = Value
        End Set
    End Property
    ''' <summary>
    ''' PayloadBody_logwk and PayloadResponse_logwk are plain strings with no size or format check,
    ''' so Nothing, empty and very large texts are all kept unchanged.
    ''' </summary>
    Protected _PayloadBody_logwk As String
    Public Overridable Property PayloadBody_logwk() As String
        Get
            Return _PayloadBody_logwk
        End Get
        Set(ByVal Value As String)
            _PayloadBody_logwk = Value
        End Set
    End Property
    Protected _PayloadResponse_logwk As String
    Public Overridable Property PayloadResponse_logwk() As String
        Get
            Return _PayloadResponse_logwk
        End Get
        Set(ByVal Value As String)
            _PayloadResponse_logwk = Value
        End Set
    End Property
    ''' <summary>
    ''' CodEvRequest_logwk and CodWebhook_logwk are plain Int32 fields, so an unset record reads 0
    ''' for both rather than throwing.
    ''' </summary>
    Protected _CodEvRequest_logwk As Int32
    Public Overridable Property CodEvRequest_logwk() As Int32
        Get
            Return _CodEvRequest_logwk
        End Get
        Set(ByVal Value As Int32)
            _CodEvRequest_logwk = Value
        End Set
    End Property
    Protected _CodWebhook_logwk As Int32
    Public Overridable Property CodWebhook_logwk() As Int32
        Get
            Return _CodWebhook_logwk
        End Get
        Set(ByVal Value As Int32)
            _CodWebhook_logwk = Value
        End Set
    End Property
    ''' <summary>
    ''' Created on the first ColumnNames call and reused for every later call on this record.
    ''' </summary>
    Private _columnNames As _LogWebhook.LogWebhookColumnNames
    Public Function ColumnNames() As _LogWebhook.LogWebhookColumnNames
        If (_columnNames Is Nothing) Then _columnNames = New _LogWebhook.LogWebhookColumnNames
        Return _columnNames
    End Function
End Class
