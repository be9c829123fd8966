' A FluentValidation validator for ConsultarUnidadesRequest that allows a person to be identified
' by code or by CPF/CNPJ, but not both. If a CPF/CNPJ is supplied, it must be at most 14
' characters long and parse as a Long.
Imports FluentValidation

Namespace UAUApi.Models.Pessoas
Public Class ConsultarUnidadesRequestValidation
    Inherits AbstractValidator(Of ConsultarUnidadesRequest)

    Public Sub New()
        ' This rule fires only when CodigoPessoa is positive and CpfCnpj is non-blank. In that
        ' case the Empty check always fails, so sending both values is reported as an error.
        [When](Function(c) c.CodigoPessoa > 0 And Not (IsNothing(c.CpfCnpj)) And (Trim(c.CpfCnpj) <> ""),
             Sub()
                 RuleFor(Function(c) c.CpfCnpj).Cascade(CascadeMode.StopOnFirstFailure).Empty.WithMessage("Não é possivel informar o CPF/CNPJ, pois já foi informado o código da pessoa")
             End Sub)

        ' Blank or missing CpfCnpj skips these checks entirely, which leaves a request with
        ' neither identifier unvalidated by this class.
        [When](Function(c) Not (IsNothing(c.CpfCnpj)) And (Trim(c.CpfCnpj) <> ""),
     Sub()
         ' StopOnFirstFailure means a value over 14 characters gets only the length message. For
         ' example, "123.456.789-00" is exactly 14 characters, passes the length check, and then
         ' fails the numeric check.
         RuleFor(Function(c) c.CpfCnpj).Cascade(CascadeMode.StopOnFirstFailure).MaximumLength(14).WithMessage("O campo de CPF/CNPJ da pessoa deve possuir no máximo 14 caracteres.").Must(Function(numerico)
                                                                                                                                                    Dim tmp As String = numerico.ToString()
                                                                                                                                                    Dim vl As Long = 0
                                                                                                                                                    ' Long.TryParse succeeds for all-digit strings up to
                                                                                                                                                    ' 14 characters, such as "12345678000199", because
                                                                                                                                                    ' the maximum Long value has 19 digits.
                                                                                                                                                    Return Long.TryParse(tmp, vl)
                                                                                                                                                End Function).WithMessage("O CPF/CNPJ deve ser numérico.")
     End Sub)

    End Sub

End Class
End Namespace
