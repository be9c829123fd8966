' Request body for deleting a Pix key, identified by document number, key and key type. All three
' properties carry Required, and the class attribute links a FluentValidation validator.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes
Imports UAU.ChavePix.AppServices.Requests

Namespace UAUApi.Models.ChavePix
    <Validator(GetType(ChavePixDeletarRequestValidation))>
    Public Class ChavePixDeletarRequest
        <Required()>
        Public Property cpfCnpj As String
        <Required()>
        Public Property chavePix As String
        <Required()>
        Public Property tipoChavePix As Int32
    End Class
End Namespace
