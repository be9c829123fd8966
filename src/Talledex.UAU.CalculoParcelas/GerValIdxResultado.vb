''' <summary>
''' Holds the result of a calculation: a success flag fixed when the object is built, a decimal
''' value, a detailed-calculation object, a flag and warning messages gathered one by one. Callers
''' pass the flag to the constructor, set the other properties, then call MensagemAlertaAdd for each
''' warning and read them all back through MensagemAlerta.
''' </summary>
Public Class GerValIdxResultado
    Public Sub New(ByVal RealizouComSucesso As Boolean)
        SucessoValue = RealizouComSucesso
        ' The builder is created here, so MensagemAlertaAdd and MensagemAlerta work even before
        ' any message is added.
        MensagemAlertaValue = New System.Text.StringBuilder
    End Sub

    Private VetCalculoDetalhadoValue As CalculoParcelasDetalhado
    Public Property VetCalculoDetalhado() As CalculoParcelasDetalhado
        Get
            Return VetCalculoDetalhadoValue
        End Get
        Set(ByVal Value As CalculoParcelasDetalhado)
            VetCalculoDetalhadoValue = Value
        End Set
    End Property

    Private blnTemIndiceDataValue As Boolean
    Public Property blnTemIndiceData() As Boolean
        Get
            Return blnTemIndiceDataValue
        End Get
        Set(ByVal Value As Boolean)
            blnTemIndiceDataValue = Value
        End Set
    End Property

    Private ValorValue As Decimal
    Public Property Valor() As Decimal
        Get
            Return ValorValue
        End Get
        Set(ByVal Value As Decimal)
            ValorValue = Value
        End Set
    End Property

    Private SucessoValue As Boolean
    ''' <summary>
    ''' Read-only: only the constructor sets this flag, so it cannot change after creation.
    ''' </summary>
    Public ReadOnly Property Sucesso() As Boolean
        Get
            Return SucessoValue
        End Get
    End Property

    Private MensagemAlertaValue As System.Text.StringBuilder
    Public ReadOnly Property MensagemAlerta() As String
        Get
            Return MensagemAlertaValue.ToString
        End Get
    End Property

    Public Sub MensagemAlertaAdd(ByVal Mensagem As String)
        ' AppendLine puts a line break after each message, so adding "a" and then "b" reads back
        ' as "a", a break, "b" and a final break.
        MensagemAlertaValue.AppendLine(Mensagem)
    End Sub

End Class
