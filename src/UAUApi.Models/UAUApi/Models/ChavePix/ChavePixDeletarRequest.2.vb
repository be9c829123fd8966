' Holds the CPF/CNPJ, key text and key type identifying a Pix key to delete, checked by the
' FluentValidation validator bound on the class.
Imports System.ComponentModel.DataAnnotations


Namespace UAUApi.Models.ChavePix

<FluentValidation.Attributes.Validator(GetType(ChavePixDeletarRequestValidation))>
Public Class ChavePixDeletarRequest

    <Required>
    Public Property cpfCnpj As String

    <Required>
    Public Property chavePix As String

    <Required>
    Public Property tipoChavePix As Integer


End Class
End Namespace
