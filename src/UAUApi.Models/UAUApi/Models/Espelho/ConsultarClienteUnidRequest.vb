' All five values, identifiers included, are carried as String, so any numeric conversion is left
' to the code that reads them.
Namespace UAUApi.Models.Espelho
    Public Class ConsultarClienteUnidRequest
        Public Property empresa As String
        Public Property obra As String
        Public Property cod_prod As String
        Public Property cod_person As String
        Public Property usuario_logado As String
    End Class
End Namespace
