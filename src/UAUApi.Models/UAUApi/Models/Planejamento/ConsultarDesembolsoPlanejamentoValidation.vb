' Three FluentValidation validators check request models for planning queries, and each one builds
' its rules once in its constructor. Every rule sits inside a When block whose condition chooses
' between a presence check and a value check, so a failing field reports a single message. Obra is
' capped at 5 characters in all three validators. The last validator also requires Empresa and two
' month fields of exactly 7 characters.
Imports FluentValidation
Imports UAUApi.Models

Namespace UAUApi.Models.Planejamento
    Public Class ConsultarServicoPlanejamentoPorObraValidation
        Inherits FluentValidation.AbstractValidator(Of ConsultarServicoPlanejamentoPorObra)

        Public Sub New()

            ' Empresa is optional here. A missing value skips every rule, while a supplied value
            ' must be above zero, so 0 or -3 fails with the invalid-code message.
            Me.When(Function(c) Not IsNothing(c.Empresa), Sub()
                                                           RuleFor(Function(c) c.Empresa).GreaterThan(0).WithMessage("O código da empresa é inválido.")
                                                       End Sub)

            ' NotEmpty runs when Obra is Nothing or empty.
            Me.When(Function(c) String.IsNullOrEmpty(c.Obra), Sub()
                                                RuleFor(Function(c) c.Obra).NotEmpty.WithMessage("O codigo da obra deve ser informado.")

                                            End Sub)

            ' The length cap runs whenever a string is present, including "", which passes it.
            ' "ABC123", with 6 characters, fails.
            Me.When(Function(c) Not IsNothing(c.Obra), Sub()
                                                    RuleFor(Function(c) c.Obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")
                                                End Sub)
        End Sub

    End Class
End Namespace


Namespace UAUApi.Models.Planejamento
    ''' <summary>
    ''' Same rules and messages as the validator above, applied to a different request type.
    ''' </summary>
    Public Class ConsultarServicoPlanejadoDesintegradoValidation
        Inherits FluentValidation.AbstractValidator(Of ConsultarServicoPlanejadoDesintegrado)

        Public Sub New()

            ' Empresa stays optional. Only a supplied value is checked, and it must be greater
            ' than zero.
            Me.When(Function(c) Not IsNothing(c.Empresa), Sub()
                                                           RuleFor(Function(c) c.Empresa).GreaterThan(0).WithMessage("O código da empresa é inválido.")
                                                       End Sub)

            Me.When(Function(c) String.IsNullOrEmpty(c.Obra), Sub()
                                                RuleFor(Function(c) c.Obra).NotEmpty.WithMessage("O codigo da obra deve ser informado.")

                                            End Sub)

            ' An empty Obra fails the required rule above and passes this one, so it reports only
            ' one message.
            Me.When(Function(c) Not IsNothing(c.Obra), Sub()
                                                    RuleFor(Function(c) c.Obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")
                                                End Sub)
        End Sub

    End Class
End Namespace

Namespace UAUApi.Models.Planejamento
    ''' <summary>
    ''' Unlike the two validators above, every field here has a check for Nothing, so a request
    ''' missing any of the four fields is rejected.
    ''' </summary>
    Public Class ConsultarDesembolsoPlanejamentoValidation
        Inherits FluentValidation.AbstractValidator(Of ConsultarDesembolsoPlanejamento)

        Public Sub New()
            ' In this validator Empresa is required. Nothing fails here, and the GreaterThan rule
            ' below handles every supplied value.
            Me.When(Function(c) IsNothing(c.Empresa), Sub()
                                                       RuleFor(Function(c) c.Empresa).NotEmpty.WithMessage("O código da empresa deve ser informado.")
                                                   End Sub)

            Me.When(Function(c) Not IsNothing(c.Empresa), Sub()
                                                           RuleFor(Function(c) c.Empresa).GreaterThan(0).WithMessage("O código da empresa é inválido.")
                                                       End Sub)

            ' Only Nothing triggers the required check for Obra here. An empty string falls to the
            ' length rule below and passes it.
            Me.When(Function(c) IsNothing(c.Obra), Sub()
                                                RuleFor(Function(c) c.Obra).NotEmpty.WithMessage("O código da obra deve ser informado.")
                                            End Sub)

            Me.When(Function(c) Not IsNothing(c.Obra), Sub()
                                                    RuleFor(Function(c) c.Obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")
                                                End Sub)

            'Mes Inicial
            Me.When(Function(c) IsNothing(c.MesInicial), Sub()
                                                          RuleFor(Function(c) c.MesInicial).NotEmpty.WithMessage("O mês inicial deve ser informado.")
                                                      End Sub)

            ' Together with the maximum below, this pins the month to exactly 7 characters,
            ' matching mm/yyyy. "03/2024" passes, "3/2024" (6) fails the minimum and "003/2024"
            ' (8) fails the maximum.
            Me.When(Function(c) Not IsNothing(c.MesInicial), Sub()
                                                              RuleFor(Function(c) c.MesInicial).MinimumLength(7).WithMessage("O mês inicial deve ter no mínimo 7 caracteres. Exemplo: mm/yyyy.")
                                                          End Sub)

            ' Because the length can't be both below 7 and above 7, at most one of these two
            ' messages appears for a given value.
            Me.When(Function(c) Not IsNothing(c.MesInicial), Sub()
                                                              RuleFor(Function(c) c.MesInicial).MaximumLength(7).WithMessage("O mês inicial deve ter no máximo 7 caracteres. Exemplo: mm/yyyy.")
                                                          End Sub)

            'Mes Final
            Me.When(Function(c) IsNothing(c.MesFinal), Sub()
                                                        RuleFor(Function(c) c.MesFinal).NotEmpty.WithMessage("O mês final deve ser informado.")
                                                    End Sub)

            ' MesFinal follows the same rules as MesInicial, and the two months are not compared
            ' with each other here.
            Me.When(Function(c) Not IsNothing(c.MesFinal), Sub()
                                                            RuleFor(Function(c) c.MesFinal).MinimumLength(7).WithMessage("O mês final deve ter no mínimo 7 caracteres. Exemplo: mm/yyyy.")
                                                        End Sub)

            Me.When(Function(c) Not IsNothing(c.MesFinal), Sub()
                                                            RuleFor(Function(c) c.MesFinal).MaximumLength(7).WithMessage("O mês final deve ter no máximo 7 caracteres. Exemplo: mm/yyyy.")
                                                        End Sub)
        End Sub

    End Class
End Namespace
