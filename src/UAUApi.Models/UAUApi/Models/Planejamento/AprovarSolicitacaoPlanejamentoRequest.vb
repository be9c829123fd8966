' Plain request data naming a planning solicitation by number together with the user, department
' and role strings.
Namespace UAUApi.Models.Planejamento
Public Class AprovarSolicitacaoPlanejamentoRequest

    Public Property NumSolicitacao As Integer

    Public Property Usuario As String

    Public Property Departamento As String

    Public Property Cargo As String


End Class
End Namespace
