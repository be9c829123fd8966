' Request holding one numero_oco. An attribute ties it to a FluentValidation validator that
' rejects a missing number with a single message.
Imports FluentValidation

Namespace UAUApi.Models.DiarioObra

''' <summary>
''' Registers the validator, so attribute-based FluentValidation lookup runs it for this type.
''' </summary>
<FluentValidation.Attributes.Validator(GetType(ExcluirOcorrenciaObraRequestValidator))>
Public Class ExcluirOcorrenciaObraRequest
    Public Property numero_oco() As Integer
End Class

Public Class ExcluirOcorrenciaObraRequestValidator
    Inherits AbstractValidator(Of ExcluirOcorrenciaObraRequest)

    Public Sub New()
        ' NotEmpty treats the Integer default 0 as empty, so numero_oco = 0 fails with this
        ' message.
        RuleFor(Function(x) x.numero_oco).NotNull().WithMessage("Informe o número da ocorrência que se deseja excluir").NotEmpty().WithMessage("Informe o número da ocorrência que se deseja excluir")
    End Sub
End Class
End Namespace
