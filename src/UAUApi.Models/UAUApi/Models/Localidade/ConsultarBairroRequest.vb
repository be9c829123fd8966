' Plain request model with a single integer, num_cid, and no validation or behavior.
Namespace UAUApi.Models.Localidade
Public Class ConsultarBairroRequest
    Public Property num_cid As Integer
End Class
End Namespace
