' Plain record of an integration entry: numeric id, name, description and an active flag.
Namespace UAUApi.Models.DocumentosDigitais
    Public Class ObjIntegracao
        Public Property Id As Integer
        Public Property Nome As String
        Public Property Descricao As String
        Public Property Ativo As Boolean
    End Class
End Namespace
