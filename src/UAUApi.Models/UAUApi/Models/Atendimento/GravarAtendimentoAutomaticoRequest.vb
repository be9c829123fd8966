' Request body with company, site, sale number, an action and a comment for recording an
' atendimento automatically.
Namespace UAUApi.Models.Atendimento
Public Class GravarAtendimentoAutomaticoRequest
    ''' <summary>
    ''' Properties declared without an access modifier are Public by default in Visual Basic.
    ''' </summary>
    Property empresa As String
    Property obra As String
    Property numero_venda As String
    Property acao_atendimento As AcaoAtendimento
    Property comentario As String
End Class
End Namespace
