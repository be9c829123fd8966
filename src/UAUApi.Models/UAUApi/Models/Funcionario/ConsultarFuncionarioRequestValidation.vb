' Declares FluentValidation rules for ConsultarFuncionarioRequest in the constructor, so each
' validator instance carries the same rule set. The company code is always checked, while each
' other field is checked only when it is not Nothing, leaving it an optional filter. Numeric codes
' are held to positive ranges capped at Short or Int32 limits, text fields to maximum lengths, and
' the status to the members defined by its enum. Each failure reports the Portuguese message given
' with its rule.
Imports FluentValidation

Namespace UAUApi.Models.Funcionario

    Public Class ConsultarFuncionarioRequestValidation
        Inherits AbstractValidator(Of ConsultarFuncionarioRequest)

        Public Sub New()
            ' No When guard wraps this rule, so a company code of 0 fails for being below 1, while
            ' 32767 passes.
            RuleFor(Function(c As ConsultarFuncionarioRequest) c.CodigoEmpresa).
                Cascade(CascadeMode.StopOnFirstFailure).
                InclusiveBetween(CShort(1), Short.MaxValue).
                WithMessage("O código da empresa deve estar entre 1 e 32767.")

            [When](Function(c As ConsultarFuncionarioRequest) Not IsNothing(c.CodigoObra),
                Sub()
                    RuleFor(Function(c As ConsultarFuncionarioRequest) c.CodigoObra).
                        MaximumLength(5).
                        WithMessage("O código da obra deve possuir no máximo 5 caracteres.")
                End Sub)

            [When](Function(c As ConsultarFuncionarioRequest) Not IsNothing(c.CodigoPessoa),
                Sub()
                    RuleFor(Function(c As ConsultarFuncionarioRequest) c.CodigoPessoa).
                        Cascade(CascadeMode.StopOnFirstFailure).
                        InclusiveBetween(1, Int32.MaxValue).
                        WithMessage(String.Format("O código da pessoa deve estar entre 1 e {0}.", Int32.MaxValue))
                End Sub)

            [When](Function(c As ConsultarFuncionarioRequest) Not IsNothing(c.CodigoFuncionario),
                Sub()
                    ' The upper bound is Short.MaxValue, so 32767 passes and 32768 fails with the
                    ' message below.
                    RuleFor(Function(c As ConsultarFuncionarioRequest) c.CodigoFuncionario).
                        Cascade(CascadeMode.StopOnFirstFailure).
                        InclusiveBetween(1, Short.MaxValue).
                        WithMessage("O código do funcionário deve estar entre 1 e 32767.")
                End Sub)

            [When](Function(c As ConsultarFuncionarioRequest) Not IsNothing(c.Matricula),
                Sub()
                    RuleFor(Function(c As ConsultarFuncionarioRequest) c.Matricula).
                        MaximumLength(30).
                        WithMessage("A matrícula do funcionário deve ter no máximo 30 caracteres.")
                End Sub)

            [When](Function(c As ConsultarFuncionarioRequest) Not IsNothing(c.Situacao),
                Sub()
                    ' IsInEnum rejects numbers that match no member of the property's enum type.
                    RuleFor(Function(c As ConsultarFuncionarioRequest) c.Situacao).
                        Cascade(CascadeMode.StopOnFirstFailure).
                        IsInEnum.
                        WithMessage("A situação informada não é válida. Situações permitidas: [0 - Ativo, 1 - Demitido, 2 - Doente, 3 - Licenciado, 4 - Outros, 5 - Em demissão, 6 - Em férias, 7 - Resc.Complementar, 8 - Término de Vínculo].")
                End Sub)
        End Sub

    End Class

End Namespace
