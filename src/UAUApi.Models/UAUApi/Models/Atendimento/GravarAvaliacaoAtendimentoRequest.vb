' Request body with an atendimento number, a rating, a description and an action for recording an
' evaluation.
Namespace UAUApi.Models.Atendimento
Public Class GravarAvaliacaoAtendimentoRequest
    ''' <summary>
    ''' The atendimento number arrives as a String here, while the other requests use an Integer.
    ''' </summary>
    Public Property num_atend As String
    Public Property avaliacao As String
    Public Property descricao As String
    Public Property acao As AcaoRegistro
End Class
End Namespace
