''' <summary>
''' Holds the outcome of a registration check as a SituacaoRegistro value and a free-text message,
''' exposed to COM; both properties are plain get/set with no validation.
''' </summary>
<ComClass()> _
Public Class ResultadoRegistro
    Public Enum SituacaoRegistro
        Inativo = 0
        Ativo = 1
        NaoRegistrado = 2
        Invalido = 3
        Liberado = 4
        Expirado = 5
        Renovado = 6
    End Enum

    Private situacaoValue As SituacaoRegistro
    Private mensagemValue As String

    Public Property Situacao() As SituacaoRegistro
        Get
            Return situacaoValue
        End Get
        Set(ByVal value As SituacaoRegistro)
            situacaoValue = value
        End Set
    End Property

    Public Property Mensagem() As String
        Get
            Return mensagemValue
        End Get
        Set(ByVal value As String)
            mensagemValue = value
        End Set
    End Property
End Class
