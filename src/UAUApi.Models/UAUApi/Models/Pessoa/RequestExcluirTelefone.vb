' Carries the person number and the list of phones to delete; the attribute ties it to
' ExcluirTelefoneRequestValidation, which checks Numero only.
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations
Namespace UAUApi.Models.Pessoa
    <Validator(GetType(ExcluirTelefoneRequestValidation))>
    Public Class RequestExcluirTelefone
        <Required>
        Public Property Numero As Integer
        <Required>
        Public Property Telefones As List(Of ExcluirTelefone)
    End Class
End Namespace
