Imports FluentValidation

Namespace UAUApi.Models.ContratoMaterialServico
    ''' <summary>
    ''' Regras de validação para a action de Consultar contrato por fornecedor
    ''' </summary>
    Public Class ConsultarContratoPorFornecedorRequestValidation
        Inherits AbstractValidator(Of ConsultarContratoPorFornecedor)

        ''' <summary>
        ''' Only the supplier code is validated, and its two rules exclude each other through the
        ''' zero test.
        ''' </summary>
        Public Sub New()

            ' NotEmpty sees only zero here, so it always fails with the missing-supplier
            ' message.
            [When](Function(c) c.fornecedor = 0, Sub()
                                                          RuleFor(Function(c) c.fornecedor) _
                                                              .NotEmpty _
                                                              .WithMessage("O código do fornecedor deve ser informado.")
                                                      End Sub)

            ' Accepts 1 and up. Any negative value fails.
            [When](Function(c) c.fornecedor <> 0, Sub()
                                                              RuleFor(Function(c) c.fornecedor) _
                                                                  .GreaterThan(0) _
                                                                  .WithMessage("O código do fornecedor deve ser numérico e maior que zero.")
                                                          End Sub)

        End Sub

    End Class
End Namespace
