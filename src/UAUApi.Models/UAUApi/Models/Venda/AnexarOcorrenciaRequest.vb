Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes
Imports FluentValidation


Namespace UAUApi.Models.Venda
''' <summary>
''' Only null is rejected for Campos and Chave. An empty list and an empty key pass.
''' </summary>
<Validator(GetType(AnexarOcorrenciaRequestValidation))>
Public Class DadosAnexarOcorrencia
    Public Property Chave As String

    <Required()>
    Public Property Campos As List(Of DadosCamposOcorrencia)
End Class
Public Class AnexarOcorrenciaRequest
    <Required()>
    Public Property Ocorrencias As List(Of DadosAnexarOcorrencia)
End Class

Public Class AnexarOcorrenciaRequestValidation
    Inherits AbstractValidator(Of DadosAnexarOcorrencia)

    Public Sub New()
        ' Regra de validação para verificar se Campos não é nula
        RuleFor(Function(request) request.Campos) _
        .NotNull().WithMessage("A lista de campos não pode estar vazia!")

        ' Regra de validação para verificar se Chave não é nula
        RuleFor(Function(request) request.Chave) _
        .NotNull().WithMessage("É obrigatório o preenchimento da chave!")

        ' Validação para cada item em Campos
        RuleForEach(Function(request) request.Campos) _
        .SetValidator(Function(campo) New DadosCamposOcorrenciaValidation())

    End Sub
End Class
End Namespace
