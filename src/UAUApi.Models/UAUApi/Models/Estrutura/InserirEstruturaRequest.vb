' Carries a single description, which DataAnnotations marks as required, and names its
' FluentValidation validator through the Validator attribute.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Estrutura
<Validator(GetType(InserirEstruturaRequestValidation))>
Public Class InserirEstruturaRequest

    <Required>
    Public Property descricao As String


End Class

End Namespace
