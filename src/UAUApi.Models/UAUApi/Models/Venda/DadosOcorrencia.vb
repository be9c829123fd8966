Imports System.ComponentModel.DataAnnotations
Imports FluentValidation

Namespace UAUApi.Models.Venda
Public Class DadosCamposOcorrencia
    Public Property empresa As Integer

    Public Property obra As String


    Public Property numeroVenda As Integer

    Public Property numeroParcela As Integer

    Public Property numeroGeralParcela As Integer


    Public Property tipoParcela As String


    Public Property codigoOcorrencia As Integer

    Public Property usuario As String


    Public Property observacao As String

End Class

''' <summary>
''' On an Integer, NotEmpty rejects only 0, so negative codes and sale numbers pass. On usuario it
''' rejects null, empty and whitespace-only text. The other fields have no rules.
''' </summary>
Public Class DadosCamposOcorrenciaValidation
    Inherits AbstractValidator(Of DadosCamposOcorrencia)

    Public Sub New()
        ' Regra de validação para verificar se o código da ocorrência está presente
        RuleFor(Function(c) c.codigoOcorrencia) _
            .NotEmpty().WithMessage("O campo código da ocorrência não pode estar vazio!")


        ' Regra de validação para verificar se o usuario está presente
        RuleFor(Function(c) c.usuario) _
            .NotEmpty().WithMessage("O campo usuario não pode estar vazio!")

        ' Regra de validação para verificar se o numerovenda está presente
        RuleFor(Function(c) c.numeroVenda) _
            .NotEmpty().WithMessage("O campo numeroVenda não pode estar vazio!")


    End Sub

End Class
End Namespace
