' Plain request model of five string address fields with no validation, so any of them may be
' Nothing.
Namespace UAUApi.Models.Localidade
Public Class ConsultarCEPRequest
    Public Property cep As String
    Public Property logr As String
    Public Property bairro As String
    Public Property cidade As String
    Public Property estado As String
End Class
End Namespace
