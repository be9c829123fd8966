' Phone input models: DataAnnotations require Telefone and DDD and check that they are
' phone-shaped, and ManterTelefone also names ManterTelefoneValidator for FluentValidation.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Pessoa

    Public Class ExcluirTelefone
        <Required>
        <Phone>
        Public Property Telefone As String
        <Required>
        <Phone>
        Public Property DDD As String
    End Class

    <Validator(GetType(ManterTelefoneValidator))>
    Public Class ManterTelefone
        <Required>
        <Phone>
        Public Property Telefone As String
        <Required>
        <Phone>
        Public Property DDD As String
        Public Property Complemento As String
        ''' <summary>
        ''' A Short is never Nothing, so Required passes even when Tipo is left at 0.
        ''' </summary>
        <Required>
        Public Property Tipo As Short
        Public Property Principal As Byte
    End Class

End Namespace
