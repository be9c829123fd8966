' Describes a person's bank account to save and validates it through
' GravarContaBancariaRequestValidation. The validator applies one rule chain per field, and
' Cascade Stop on each chain means only the first failing check of a field reports its message.
' nomeAgencia, padrao and debitoAutomatico carry no Required attribute.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Pessoas
    <Validator(GetType(GravarContaBancariaRequestValidation))>
    Public Class GravarContaBancariaRequest
        <Required>
        Public Property codigoPessoa As Int32
        <Required>
        Public Property banco As Int16
        <Required>
        Public Property conta As String
        Public Property padrao As Boolean
        <Required>
        Public Property tipo As Byte
        <Required>
        Public Property agencia As String
        Public Property nomeAgencia As String
        Public Property debitoAutomatico As Boolean
    End Class

    Public Class GravarContaBancariaRequestValidation
        Inherits AbstractValidator(Of GravarContaBancariaRequest)

        Public Sub New()
            'validações para cada campo da classe
            RuleFor(Function(x) x.codigoPessoa).Cascade(CascadeMode.Stop).GreaterThan(0).WithMessage("O código da pessoa deve ser numérico e maior que zero.")
            ' With Stop, a bank value of 0 gets only the "maior que zero" message, while 10000
            ' passes that check and gets the four-character message.
            RuleFor(Function(x) x.banco).Cascade(CascadeMode.Stop).GreaterThan(CShort(0)).WithMessage("O número do banco deve ser numérico e maior que zero.").InclusiveBetween(CShort(1), CShort(9999)).WithMessage("O número do banco deve possuir no máximo 4 caracteres.")
            ' Caps the account text at 15 characters once the first check passes.
            RuleFor(Function(x) x.conta).Cascade(CascadeMode.Stop).GreaterThan(0).WithMessage("A conta deve ser numérico e maior que zero.").MaximumLength(15).WithMessage("A conta deve possuir no máximo 15 caracteres.")
            RuleFor(Function(x) x.agencia).Cascade(CascadeMode.Stop).GreaterThan(0).WithMessage("A agência deve ser numérico e maior que zero.").MaximumLength(10).WithMessage("A agência deve possuir no máximo 10 caracteres.")
            ' The agency name is optional. A Nothing value passes MaximumLength, and only text
            ' longer than 30 characters fails.
            RuleFor(Function(x) x.nomeAgencia).Cascade(CascadeMode.Stop).MaximumLength(30).WithMessage("O Nome da agência deve possuir no máximo 30 caracteres.")
            ' Accepts only the four listed account types, so a tipo of 4 fails with the list of
            ' allowed values.
            RuleFor(Function(x) x.tipo).Cascade(CascadeMode.Stop).Must(Function(c) c = 0 Or c = 1 Or c = 2 Or c = 3).WithMessage("O tipo só aceita os valores: 0 - Conta Corrente, 1 - Conta Poupança, 2 - Conta FGTS ou 3 - Conta Salário")
            RuleFor(Function(x) x.padrao).Cascade(CascadeMode.Stop).NotNull.WithMessage("Informe se a conta é ou não a conta padrão.")
            RuleFor(Function(x) x.debitoAutomatico).Cascade(CascadeMode.Stop).NotNull.WithMessage("Informe se é ou nao Débito Automático.")

        End Sub


    End Class
End Namespace
