' Result model with a person number, a return message and a validouDependentes flag.
Namespace UAUApi.Models.Prospect
Public Class ProspectMigrarPessoa
    Public Property numeroPessoa As Integer
    Public Property mensagemRetorno As String
    Public Property validouDependentes As Boolean
End Class
End Namespace
