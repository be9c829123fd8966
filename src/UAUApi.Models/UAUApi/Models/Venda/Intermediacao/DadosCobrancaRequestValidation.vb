Imports FluentValidation

Namespace UAUApi.Models.Venda.Intermediacao
Public Class DadosCobrancaRequestValidation
    Inherits AbstractValidator(Of DadosCobrancaRequest)

    ''' <summary>
    ''' The two rules have opposite conditions on DestacarSeguro, so exactly one runs. When it is
    ''' True, an empty list still passes and only Nothing fails.
    ''' </summary>
    Public Sub New()
        ' Se deve destacar os seguros significa que foi fornecido algum seguro para validar como obrigatório
        RuleFor(Function(df) df.Seguros).
            Cascade(CascadeMode.StopOnFirstFailure).
            Must(Function(df) df IsNot Nothing).
            When(Function(df) df.DestacarSeguro).
            WithMessage("Se irá destacar seguros na venda, os dados dos seguros devem ser informados.")

        ' Se não deve destacar seguros deve ser nula ou vazia
        RuleFor(Function(df) df.Seguros).
            Cascade(CascadeMode.StopOnFirstFailure).
            Must(Function(df) df Is Nothing OrElse Not df.Any).
            When(Function(df) Not df.DestacarSeguro).
            WithMessage("Se não irá destacar seguros na venda, a lista de seguros deve ser nula ou vazia.")
    End Sub
End Class
End Namespace
