' Three identifiers for a query; empresa is a Short, so it holds at most 32767.
Namespace UAUApi.Models.Espelho
    Public Class ConsultarConfigEspelhosVendaRequest
        Public Property empresa As Short
        Public Property num_produto As Integer
        Public Property num_espelho As Integer
    End Class
End Namespace
