' Adds no members, reusing the Empresa and Obra fields of its base class but attaching its own
' validator.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Planejamento
    <Validator(GetType(ConsultarServicoPlanejadoDesintegradoValidation))>
    Public Class ConsultarServicoPlanejadoDesintegrado
        Inherits ConsultarServicoPlanejamentoPorObra
    End Class
End Namespace
