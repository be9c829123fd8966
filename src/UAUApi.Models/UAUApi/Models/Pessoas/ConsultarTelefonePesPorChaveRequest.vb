' Phone lookup input keyed by person code, with the FluentValidation validator bound to it by
' attribute.
Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Pessoas
<Validator(GetType(ConsultarTelefonePesPorChaveRequestValidation))>
Public Class ConsultarTelefonePesPorChaveRequest

    Public Property codigoPessoa As Int32

End Class

Public Class ConsultarTelefonePesPorChaveRequestValidation
    Inherits AbstractValidator(Of ConsultarTelefonePesPorChaveRequest)
    Public Sub New()
        ' NotEmpty rejects the Int32 default, so an omitted code or a code of 0 fails with this
        ' message.
        RuleFor(Function(c) c.codigoPessoa).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O campo código da pessoa não pode estar vazio ")
    End Sub
End Class
End Namespace
