' Carries one fornecedor code for a contract lookup, marked Required and bound to a
' FluentValidation validator.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.ContratoMaterialServico
<Validator(GetType(ConsultarContratoPorFornecedorRequestValidation))>
Public Class ConsultarContratoPorFornecedor
    <Required>
    Public Property fornecedor As Integer
End Class
End Namespace
