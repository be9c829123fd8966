' Validates an AprovaMedicaoContratoRequest with FluentValidation, where the constructor registers
' every rule once. Each required field (empresa, contrato, medicao) gets two opposite When blocks:
' one reports a missing value, the other checks the value itself. The optional text fields
' departamento, cargo and Observacaojustificativa are length-checked only when present. Contract
' and measurement numbers arrive as strings and are parsed by a shared helper.
Imports FluentValidation

Namespace UAUApi.Models.Medicao
Public Class AprovarMedicaoContratoRequestValidation
    Inherits AbstractValidator(Of AprovaMedicaoContratoRequest)


    Sub New()
        ' When a required field is null, NotEmpty always fails, so a null field gets only the
        ' "must be informed" message and skips the format rule further down.
        Me.When(Function(c) IsNothing(c.empresa), Sub()
                                                     RuleFor(Function(c) c.empresa).NotEmpty.WithMessage("O código da empresa deve ser informado.")
                                                  End Sub)
        Me.When(Function(c) IsNothing(c.contrato), Sub()
                                                    RuleFor(Function(c) c.contrato).NotEmpty.WithMessage("O número do contrato deve ser informado.")
                                                End Sub)
        Me.When(Function(c) IsNothing(c.medicao), Sub()
                                                    RuleFor(Function(c) c.medicao).NotEmpty.WithMessage("O número da medição deve ser informado.")
                                             End Sub)


        Me.When(Function(c) Not IsNothing(c.empresa), Sub()
                                                         RuleFor(Function(c) c.empresa).GreaterThan(0).WithMessage("O código da empresa deve ser numérico e maior que zero.")
                                                      End Sub)

        ' An empty but non-null contrato or medicao never reaches NotEmpty, so it fails here
        ' instead, because an empty string does not parse.
        Me.When(Function(c) Not IsNothing(c.contrato), Sub()
                                                        RuleFor(Function(c) c.contrato).Must(AddressOf NumericoMaiorQueZero).WithMessage("O número do contrato ser numérico e maior que zero.")
                                                    End Sub)

        Me.When(Function(c) Not IsNothing(c.medicao), Sub()
                                                                RuleFor(Function(c) c.medicao).Must(AddressOf NumericoMaiorQueZero).WithMessage("O número da medição deve ser numérico e maior que zero.")
                                                            End Sub)

        ' A null departamento, cargo or observation passes, and only a present value is limited in
        ' length.
        Me.When(Function(c) Not IsNothing(c.departamento), Sub()
                                                                 RuleFor(Function(c) c.departamento).MaximumLength(5).WithMessage("O código do departamento deve ter no máximo 5 caracteres.")
                                                             End Sub)

        Me.When(Function(c) Not IsNothing(c.cargo), Sub()
                                                                  RuleFor(Function(c) c.cargo).MaximumLength(5).WithMessage("O código do cargo deve ter no máximo 5 caracteres.")
                                                              End Sub)

        Me.When(Function(c) Not IsNothing(c.Observacaojustificativa), Sub()
                                                                  RuleFor(Function(c) c.Observacaojustificativa).MaximumLength(250).WithMessage("A observação da justificativa deve ter no máximo 250 caracteres.")
                                                              End Sub)

    End Sub

    Private Shared Function NumericoMaiorQueZero(valor As String) As Boolean
        Dim numero As Long
        ' With Long.TryParse's default integer style, "12" passes, while "0", "-3" and "abc" fail.
        ' A value beyond Long.MaxValue makes the parse fail, so it is rejected too.
        Return Long.TryParse(valor, numero) AndAlso numero > 0
    End Function

End Class
End Namespace
