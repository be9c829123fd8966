' Request model pairing a Byte tipo_busca, limited to 0 through 255, with a string cod_busca.
Namespace UAUApi.Models.Localidade
Public Class ConsultarNacaoRequest
    Public Property tipo_busca As Byte
    Public Property cod_busca As String
End Class
End Namespace
