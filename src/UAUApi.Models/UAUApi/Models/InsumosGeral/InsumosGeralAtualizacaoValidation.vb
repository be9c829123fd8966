Imports FluentValidation

Namespace UAUApi.Models.InsumosGeral
''' <summary>
''' Validator named by the attribute on InsumosGeralAtualizacao; its code is checked by its
''' Required attribute.
''' </summary>
Public Class InsumosGeralAtualizacaoValidation
    Inherits AbstractValidator(Of InsumosGeralAtualizacao)

End Class
End Namespace
