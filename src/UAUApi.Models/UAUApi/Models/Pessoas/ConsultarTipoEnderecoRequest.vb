' Address-type lookup input keyed by person code, with a FluentValidation validator linked by
' attribute.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes


Namespace UAUApi.Models.Pessoas
<Validator(GetType(ConsultarTipoEnderecoRequestValidation))>
Public Class ConsultarTipoEnderecoRequest

    <Required>
    Public Property codigoPessoa As Int32

End Class


End Namespace
