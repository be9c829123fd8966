Imports FluentValidation.Attributes

Namespace UAUApi.Models.Planejamento
    <Validator(GetType(ConsultarServicoPlanejamentoIntegradoValidation))>
    Partial Public Class ConsultarServicoPlanejamentoIntegrado
    End Class
End Namespace
