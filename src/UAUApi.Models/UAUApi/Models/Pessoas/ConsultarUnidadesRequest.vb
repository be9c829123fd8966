' Request data with a person code and a CPF/CNPJ string, tied to
' ConsultarUnidadesRequestValidation by the Validator attribute.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Pessoas
<Validator(GetType(ConsultarUnidadesRequestValidation))>
Public Class ConsultarUnidadesRequest

    Public Property CodigoPessoa As Integer
    Public Property CpfCnpj As String

End Class
End Namespace
