Imports FluentValidation

Namespace UAUApi.Models.InsumosGeral
''' <summary>
''' Validator named by the attribute on InsumosGeralRequest; its fields are checked by their
''' Required attributes.
''' </summary>
Public Class InsumosGeralRequestValidation
    Inherits AbstractValidator(Of InsumosGeralRequest)

End Class
End Namespace
