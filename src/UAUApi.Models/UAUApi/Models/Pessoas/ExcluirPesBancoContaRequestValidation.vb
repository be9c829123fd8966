' Defines FluentValidation rules for an ExcluirBancoContaPessoaRequest, which is a request to
' delete a person's bank account. The request needs a positive person code, a bank number from 1
' to 9999, and account and agency strings. Those two strings may hold only digits and dashes, must
' contain a nonzero digit, and may be at most 15 and 10 characters long. Each rule uses
' StopOnFirstFailure, so a property reports only the first check it fails, in the order the checks
' are chained.
Imports FluentValidation
Imports FluentValidation.Internal
Imports FluentValidation.Validators
Imports System.ComponentModel.DataAnnotations
Imports System.Linq

Namespace UAUApi.Models.Pessoas

    Public Class ExcluirPesBancoContaRequestValidation
        Inherits AbstractValidator(Of ExcluirBancoContaPessoaRequest)

        Public Sub New()
            ' A code of 0 or less fails here, and because of the cascade only one of the two
            ' messages is reported.
            RuleFor(Function(x) x.codigoPessoa) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEmpty().WithMessage("O código da pessoa é obrigatório.") _
                .GreaterThan(0).WithMessage("O código da pessoa deve ser numérico e maior que zero.")

            ' The checks run in chain order. For example, 10000 passes NotEmpty and GreaterThan,
            ' then fails InclusiveBetween with the four-character message.
            RuleFor(Function(x) x.banco) _
              .Cascade(CascadeMode.StopOnFirstFailure) _
              .NotEmpty().WithMessage("O número do banco é obrigatório.") _
              .GreaterThan(0).WithMessage("O número do banco deve ser numérico e maior que zero.") _
              .InclusiveBetween(1, 9999).WithMessage("O número do banco deve possuir no máximo 4 caracteres.")

            ' NotEmpty comes first, so DigitosComTracoMaiorQueZero never sees an empty value. The
            ' format check runs before the length check, so "12a" gets the numeric message, and 16
            ' digits get the length message.
            RuleFor(Function(x) x.conta) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEmpty().WithMessage("A conta é obrigatória.") _
                .Must(AddressOf DigitosComTracoMaiorQueZero).WithMessage("A conta deve ser numérico e maior que zero.") _
                .MaximumLength(15).WithMessage("A conta deve possuir no máximo 15 caracteres e estar no formato Ex. 10200-3.")

            ' Follows the same order as conta, but the agency is capped at 10 characters.
            RuleFor(Function(x) x.agencia) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEmpty().WithMessage("A agência é obrigatória.") _
                .Must(AddressOf DigitosComTracoMaiorQueZero).WithMessage("A agência deve ser numérico e maior que zero.") _
                .MaximumLength(10).WithMessage("A agência deve possuir no máximo 10 caracteres.")
        End Sub

        ''' <summary>Digits and "-" only, with at least one digit other than 0, e.g. "10200-3".</summary>
        Private Shared Function DigitosComTracoMaiorQueZero(valor As String) As Boolean
            ' Dashes are removed anywhere in the string, so "10200-3" becomes "102003", and
            ' "1-2-3" is accepted as well.
            Dim digitos As String = valor.Replace("-", "")
            ' The All check passes on an empty string, so the zero trim is what rejects "-" and
            ' "000-0". Both end up with a length of 0, while "102003" keeps length 6.
            Return digitos.All(Function(ch) Char.IsDigit(ch)) AndAlso digitos.Trim("0"c).Length > 0
        End Function
    End Class

End Namespace
