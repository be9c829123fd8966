''' <summary>
''' Event data carrying two flags for a handler, ExecutarDoEvents and ExecutarDispose, along with
''' MensagemLog and MensagemStatus text for a log and a status display. GravarEventosProUau defaults
''' to True when the constructor's last argument is omitted. All five values are plain read/write
''' properties that the constructor sets. Dispose releases nothing the object holds; instead it
''' forces a full garbage collection and swallows any exception that collection raises. The ComClass
''' attribute exposes the class to COM clients.
''' </summary>
<ComClass()>
Public Class DoEventsEventsArgs
    Inherits EventArgs
    Implements IDisposable

    Private GravarEventosProUauValue As Boolean
    Private ExecutarDoEventsValue As Boolean
    Private ExecutarDisposeValue As Boolean
    Private MensagemLogValue As String
    Private MensagemStatusValue As String

    Sub New(doEvents As Boolean, Coletar As Boolean, msgLog As String, msgStatus As String, Optional EventosProUau As Boolean = True)
        MyBase.New()
        Me.ExecutarDoEvents = doEvents
        Me.ExecutarDispose = Coletar
        Me.MensagemLog = msgLog
        Me.MensagemStatus = msgStatus
        GravarEventosProUauValue = EventosProUau
    End Sub

    Public Property GravarEventosProUau As Boolean
        Get
            Return GravarEventosProUauValue
        End Get
        Set(value As Boolean)
            GravarEventosProUauValue = value
        End Set
    End Property

    Public Property ExecutarDoEvents As Boolean
        Get
            Return ExecutarDoEventsValue
        End Get
        Set(value As Boolean)
            ExecutarDoEventsValue = value
        End Set
    End Property

    Public Property ExecutarDispose As Boolean
        Get
            Return ExecutarDisposeValue
        End Get
        Set(value As Boolean)
            ExecutarDisposeValue = value
        End Set
    End Property

    Public Property MensagemLog As String
        Get
            Return MensagemLogValue
        End Get
        Set(value As String)
            MensagemLogValue = value
        End Set
    End Property

    Public Property MensagemStatus As String
        Get
            Return MensagemStatusValue
        End Get
        Set(value As String)
            MensagemStatusValue = value
        End Set
    End Property


    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Try
            GC.Collect()
        Catch
            ' Não faz nada.
        End Try
    End Sub

End Class
