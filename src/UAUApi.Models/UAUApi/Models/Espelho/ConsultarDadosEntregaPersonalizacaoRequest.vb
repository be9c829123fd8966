' Three identifiers for a query, named num_prod and num_per here; empresa is a Short.
Namespace UAUApi.Models.Espelho
    Public Class ConsultarDadosEntregaPersonalizacaoRequest
        Public Property empresa As Short
        Public Property num_prod As Integer
        Public Property num_per As Integer
    End Class
End Namespace
