' Identifies a bank account to delete by person code, bank number, account and agency, all marked
' Required, and names ExcluirPesBancoContaRequestValidation as its validator.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Pessoas
    <Validator(GetType(ExcluirPesBancoContaRequestValidation))>
    Public Class ExcluirBancoContaPessoaRequest
        <Required>
        Public Property codigoPessoa As Int32
        <Required>
        Public Property banco As Int16
        <Required>
        Public Property conta As String
        <Required>
        Public Property agencia As String
    End Class

End Namespace
