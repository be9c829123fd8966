' Carries a single company code, as a string, for generating a number.
Namespace UAUApi.Models.AvaliacaoFornecedor
Public Class GerarProximoNumeroRequest
    Public Property cod_empresa As String
End Class
End Namespace
