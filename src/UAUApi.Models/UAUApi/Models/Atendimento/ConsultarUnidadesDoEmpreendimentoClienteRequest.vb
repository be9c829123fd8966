' Request body with site, company and person codes that scope a query for units.
Namespace UAUApi.Models.Atendimento
Public Class ConsultarUnidadesDoEmpreendimentoClienteRequest
    Public Property obra As String
    Public Property empresa As Integer
    Public Property cod_pessoa As Integer
End Class
End Namespace
