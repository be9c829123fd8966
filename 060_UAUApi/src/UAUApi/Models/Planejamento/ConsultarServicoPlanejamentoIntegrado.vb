Imports FluentValidation.Attributes

Namespace UAUApi.Models.Planejamento
    <Validator(GetType(ConsultarServicoPlanejamentoIntegradoValidation))>
    Public Class ConsultarServicoPlanejamentoIntegrado
        ''' <summary>
        ''' This is the only lookup key; no company, project or contract fields come with it.
        ''' </summary>
        Public Property CodigoExterno As String
    End Class
End Namespace
