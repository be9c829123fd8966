' Request model holding a single description, checked by the FluentValidation validator named on
' the class.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.InsumosGeral

    <Validator(GetType(InsumosGeralPorDescricaoRequestValidation))>
    Public Class InsumosGeralPorDescricaoRequest

        Public Property Descricao As String
    End Class

End Namespace
