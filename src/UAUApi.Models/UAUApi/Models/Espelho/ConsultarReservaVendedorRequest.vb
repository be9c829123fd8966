' Four identifiers for a query, the last an Integer vendedor code; empresa is a Short.
Namespace UAUApi.Models.Espelho
    Public Class ConsultarReservaVendedorRequest
        Public Property empresa As Short
        Public Property num_prod As Integer
        Public Property num_per As Integer
        Public Property vendedor As Integer
    End Class
End Namespace
