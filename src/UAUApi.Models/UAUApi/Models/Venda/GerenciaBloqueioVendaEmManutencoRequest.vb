' Carries empresa, obra, venda, usuario_logado and a desbloquear_venda Boolean, with no validation
' attributes.
Namespace UAUApi.Models.Venda
Public Class GerenciaBloqueioVendaEmManutencoRequest
    Public Property empresa As Short
    Public Property obra As String
    Public Property venda As Integer
    Public Property usuario_logado As String
    Public Property desbloquear_venda As Boolean
End Class
End Namespace
