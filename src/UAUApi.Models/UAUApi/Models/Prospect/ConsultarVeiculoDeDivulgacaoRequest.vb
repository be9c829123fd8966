' Request whose only field is an EnumAtInatDivulg value that selects what the lookup returns.
Namespace UAUApi.Models.Prospect
Public Class ConsultarVeiculoDeDivulgacaoRequest
    Public Property enumat_inat_divulg As EnumAtInatDivulg
End Class
End Namespace
