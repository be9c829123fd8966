' Identifies one boleto by its bank code and seu_numero, both strings.
Namespace UAUApi.Models.BoletoServices
Public Class ConsultarDadosDoBoletoRequest
    Public Property cod_banco As String
    Public Property seu_numero As String
End Class
End Namespace
