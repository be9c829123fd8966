' Request body for registering a Pix key, with its type, default flag and active flag. Every
' property carries a DataAnnotations Required attribute, and the class attribute also links a
' FluentValidation validator.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes
Imports UAU.ChavePix.AppServices.Requests

Namespace UAUApi.Models.ChavePix
    <Validator(GetType(ChavePixRequestValidation))>
    Public Class ChavePixRequest
        <Required()>
        Public Property cpfCnpj As String
        <Required()>
        Public Property chavePix As String
        <Required()>
        Public Property tipoChavePix As Int32
        <Required()>
        Public Property chavePixPadrao As Byte
        <Required()>
        Public Property ativoInativo As Byte
    End Class
End Namespace
