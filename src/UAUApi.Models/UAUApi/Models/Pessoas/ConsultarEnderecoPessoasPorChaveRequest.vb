' Input for an address lookup by person code and address type, validated through a
' FluentValidation class linked by the attribute.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Pessoas
<Validator(GetType(ConsultarEnderecoPessoasPorChaveRequestValidation))>
Public Class ConsultarEnderecoPessoasPorChaveRequest


    Public Sub New()
    End Sub

    <ComponentModel.DataAnnotations.Required>
    Public Property codigoPessoa As Int32
    <ComponentModel.DataAnnotations.Required>
    Public Property tipoEndereco As Int32

End Class
End Namespace
