' Carries an item code and description, both marked Required for DataAnnotations. The Validator
' attribute binds the class to its FluentValidation validator.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Estrutura
<Validator(GetType(InserirItemDeEstruturaRequestValidation))>
Public Class InserirItemDeEstruturaRequest


    <Required>
    Public Property codigoItem As String


    <Required>
    Public Property descricaoItem As String

End Class
End Namespace
