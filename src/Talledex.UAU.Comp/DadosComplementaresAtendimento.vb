' Carries the supplementary data of an attendance action for COM callers: the action kind from the
' Enumeradores type in the imported Dal namespace, the logged-in user, a comment, and several
' identifying codes, some numeric and some text. Each property only stores and returns its value,
' with no checks between them.
Imports Talledex.UAU.Dal

<ComClass()> _
Public Class DadosComplementaresAtendimento

    ''' <summary>
    ''' Until set, this holds the zero value of Enumeradores.AcaoAtendimento, whichever member that
    ''' is.
    ''' </summary>
    Private enAcao As Enumeradores.AcaoAtendimento
    Private strUsuarioLogado As String
    Private strComentario As String
    ''' <summary>
    ''' Integer fields like this one read 0 when never assigned, while the string fields read
    ''' Nothing, so a caller cannot tell an unset Emp from an explicit 0.
    ''' </summary>
    Private intEmp As Integer
    Private strObra As String
    Private strVen As String
    Private strCodPes As String
    Private intProduto As Integer
    Private intNumPer As Integer

    Public Property acao() As Enumeradores.AcaoAtendimento
        Get
            Return enAcao
        End Get
        Set(ByVal Value As Enumeradores.AcaoAtendimento)
            enAcao = Value
        End Set
    End Property

    Public Property usuarioLogado() As String
        Get
            Return strUsuarioLogado
        End Get
        Set(ByVal Value As String)
            strUsuarioLogado = Value
        End Set
    End Property

    Public Property Coment() As String
        Get
            Return strComentario
        End Get
        Set(ByVal Value As String)
            strComentario = Value
        End Set
    End Property

    Public Property Emp() As Integer
        Get
            Return intEmp
        End Get
        Set(ByVal Value As Integer)
            intEmp = Value
        End Set
    End Property

    Public Property Obra() As String
        Get
            Return strObra
        End Get
        Set(ByVal Value As String)
            strObra = Value
        End Set
    End Property

    Public Property Ven() As String
        Get
            Return strVen
        End Get
        Set(ByVal Value As String)
            strVen = Value
        End Set
    End Property

    Public Property CodPes() As String
        Get
            Return strCodPes
        End Get
        Set(ByVal Value As String)
            strCodPes = Value
        End Set
    End Property
    Public Property Produto() As Integer
        Get
            Return intProduto
        End Get
        Set(ByVal Value As Integer)
            intProduto = Value
        End Set
    End Property

    ''' <summary>
    ''' Variável que recebe o Número do Periodo (Timesheet)
    ''' </summary>
    Public Property NumPer() As Integer
        Get
            Return intNumPer
        End Get
        Set(ByVal Value As Integer)
            intNumPer = Value
        End Set
    End Property

    ''' <summary>
    ''' Backing field for codCateg, declared beside its property. The Set below omits a parameter
    ''' list, so VB supplies the implicit Value parameter of type String.
    ''' </summary>
    Private _codCateg As String
    Public Property codCateg As String
        Get
            Return Me._codCateg
        End Get
        Set
            Me._codCateg = Value
        End Set
    End Property

End Class
