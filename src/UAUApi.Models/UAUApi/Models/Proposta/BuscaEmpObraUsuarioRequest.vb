' Holds a single usuario string, and nothing here rejects a null or empty value.
Namespace UAUApi.Models.Proposta
Public Class BuscaEmpObraUsuarioRequest
    Public Property usuario As String
End Class
End Namespace
