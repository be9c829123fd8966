' Request model holding Empresa and Obra, checked by the FluentValidation class named in its
' Validator attribute.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Planejamento
    <Validator(GetType(ConsultarServicoPlanejamentoPorObraValidation))>
    Public Class ConsultarServicoPlanejamentoPorObra
        Public Property Empresa As Short
        Public Property Obra As String
    End Class
End Namespace
