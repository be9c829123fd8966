''' <summary>
''' Holds the details of one chat attendance as properties exposed to COM, with no validation. Each
''' property stores and returns its value as given, except CodAtd, which keeps an Integer behind a
''' String interface.
''' </summary>
<ComClass()> _
Public Class DadosAtendimentoChat

    Private strCPF As String
    Private strNomeCliente As String
    Private strCodCategoria As String
    Private strDescAtendimento As String
    Private strDescChat As String
    Private strUsrAtendente As String
    Private strCanalComunicacao As String
    Private strEmail As String
    ''' <summary>
    ''' Backs CodAtd. As an Integer it starts at 0, so reading CodAtd before any assignment yields
    ''' "0" rather than Nothing like the string fields.
    ''' </summary>
    Private intCodAtd As Integer

    Public Property CPF() As String
        Get
            Return strCPF
        End Get
        Set(ByVal Value As String)
            strCPF = Value
        End Set
    End Property

    Public Property NomeCliente() As String
        Get
            Return strNomeCliente
        End Get
        Set(ByVal Value As String)
            strNomeCliente = Value
        End Set
    End Property

    Public Property CodCategoria() As String
        Get
            Return strCodCategoria
        End Get
        Set(ByVal Value As String)
            strCodCategoria = Value
        End Set
    End Property

    Public Property DescAtendimento() As String
        Get
            Return strDescAtendimento
        End Get
        Set(ByVal Value As String)
            strDescAtendimento = Value
        End Set
    End Property

    Public Property DescChat() As String
        Get
            Return strDescChat
        End Get
        Set(ByVal Value As String)
            strDescChat = Value
        End Set
    End Property

    Public Property UsrAtendente() As String
        Get
            Return strUsrAtendente
        End Get
        Set(ByVal Value As String)
            strUsrAtendente = Value
        End Set
    End Property

    Public Property CanalComunicacao() As String
        Get
            Return strCanalComunicacao
        End Get
        Set(ByVal Value As String)
            strCanalComunicacao = Value
        End Set
    End Property

    Public Property Email() As String
        Get
            Return strEmail
        End Get
        Set(ByVal Value As String)
            strEmail = Value
        End Set
    End Property

    ''' <summary>
    ''' Converts on both sides. CInt on set stores a value such as "42" as 42, while text that is
    ''' not numeric makes the setter throw and leaves the previous number in place. CStr on get
    ''' turns the number back into text.
    ''' </summary>
    Public Property CodAtd() As String
        Get
            Return CStr(intCodAtd)
        End Get
        Set(ByVal Value As String)
            intCodAtd = CInt(Value)
        End Set
    End Property

End Class
