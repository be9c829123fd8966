' Describes a Pix key to register for a person, with default and active flags typed as Byte. The
' class attribute binds it to ChavePixRequestValidation.
Imports System.ComponentModel.DataAnnotations


Namespace UAUApi.Models.ChavePix


<FluentValidation.Attributes.Validator(GetType(ChavePixRequestValidation))>
Public Class ChavePixRequest

    <Required>
    Public Property cpfCnpj As String

    <Required>
    Public Property chavePix As String

    <Required>
    Public Property tipoChavePix As Integer

    <Required>
    Public Property chavePixPadrao As Byte

    <Required>
    Public Property ativoInativo As Byte

End Class

End Namespace
