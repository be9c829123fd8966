''' <summary>
''' Pairs a regular expression with the message reported when a field value fails it. The structure
''' validator builds a Regex from Expressao, skips entries whose pattern is empty, and adds
''' MessageErro to the result on a mismatch.
''' </summary>
Public Class ValidarExpressao
#Region "Declarações"
    Private _expressao As String
    Private _messageErro As String
#End Region
#Region "Construtor"
    Sub New(ByVal expressao As String, messageErro As String)
        _expressao = expressao
        _messageErro = messageErro
    End Sub
    Sub New()
    End Sub
#End Region
#Region "Propriedades"
    Public Property Expressao() As String
        Get
            Return _expressao
        End Get
        Set(value As String)
            _expressao = value
        End Set
    End Property

    Public Property MessageErro() As String
        Get
            Return _messageErro
        End Get
        Set(value As String)
            _messageErro = value
        End Set
    End Property
#End Region
End Class
