' Models for reading the event log: a response carrying available keys, a request naming a key
' with a date range, that request's validator, and the rows returned. The validator requires a key
' and checks that DataFinal is not before DataInicial. Each check is its own RuleFor, so one
' request can collect several messages at once.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Eventos

    Public Class ConsultarChavesLogDeEventosResponse
        Public Property Chave As String
    End Class

    <Validator(GetType(ConsultarLogEventosRequestValidation))>
    Public Class ConsultarLogEventosRequest
        <Required>
        Public Property Chave As String
        <Required>
        Public Property DataInicial As Date
        <Required>
        Public Property DataFinal As Date
    End Class

    Public Class ConsultarLogEventosRequestValidation
        Inherits AbstractValidator(Of ConsultarLogEventosRequest)

        Sub New()
            RuleFor(Function(c) c.Chave).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O campo chave não pode estar vazio.")

            ' NotEmpty on a Date fails only when the value equals the default Date, which the
            ' Required annotation on a non-nullable Date does not catch.
            RuleFor(Function(c) c.DataInicial).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O campo DataInicial pode estar vazio ou sua data com formato inválido.")
            ' Date is a value type, so this NotNull check, and the one for DataFinal, cannot fail.
            RuleFor(Function(c) c.DataInicial).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O campo DataInicial não pode ser nulo.")
            RuleFor(Function(c) c.DataFinal).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O campo DataFinal pode estar vazio ou sua data com formato inválido.")
            RuleFor(Function(c) c.DataFinal).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O campo DataFinal não ser nulo.")
            ' Equal dates pass. If DataFinal is left at its default while DataInicial is set, both
            ' the NotEmpty message and this one are reported, because they are separate rules.
            RuleFor(Function(c) c.DataFinal).Cascade(CascadeMode.StopOnFirstFailure).GreaterThanOrEqualTo(Function(z) z.DataInicial).WithMessage("A DataFinal tem que ser maior ou igual a DataInicial!")
        End Sub
    End Class

    ''' <summary>
    ''' One event-log row, with when it happened, its type, user, origin and description.
    ''' </summary>
    Public Class ConsultarLogEventosResponse
        Public Property Objeto As String
        Public Property DataHora As Date
        Public Property TipoEvento As String
        Public Property Usuario As String
        Public Property Origem As String
        Public Property Descricao As String
    End Class
End Namespace
