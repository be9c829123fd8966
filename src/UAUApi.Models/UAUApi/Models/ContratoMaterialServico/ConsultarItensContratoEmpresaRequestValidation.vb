' Declares the input checks for ConsultarItensContratoEmpresaRequest as FluentValidation rules
' registered in the constructor, each wrapped in a When condition. Running the validator returns
' every failing message together. empresa is always checked by exactly one of two branches, obra
' only when non-empty, and the contratos and situacoes lists only when non-null with at least one
' element. The private IsValidSituation helper backs the situacoes rule.
Imports FluentValidation

Namespace UAUApi.Models.ContratoMaterialServico
    Public Class ConsultarItensContratoEmpresaRequestValidation
        Inherits AbstractValidator(Of ConsultarItensContratoEmpresaRequest)

        ''' <summary>
        ''' Rules are added once per validator instance here; nothing is checked until the validator
        ''' is run against a request.
        ''' </summary>
        Public Sub New()

            ' This block and the next split on whether empresa is zero, so a request gets only
            ' one of the two company messages.
            [When](Function(c As ConsultarItensContratoEmpresaRequest) c.empresa = 0, Sub()
                                                                                               ' Inside this branch empresa is already 0, the
                                                                                               ' default for its numeric type, so NotEmpty always
                                                                                               ' fails and this message is always produced.
                                                                                               RuleFor(Function(c) c.empresa) _
                                                                                              .NotEmpty() _
                                                                                              .WithMessage("O código da empresa deve ser informado.")
                                                                                           End Sub)

            ' A nonzero empresa must be at least 1, so a negative code is rejected.
            [When](Function(c As ConsultarItensContratoEmpresaRequest) c.empresa <> 0, Sub()
                                                                                                   ' For example, empresa = -3 fails with the message
                                                                                                   ' below, while empresa = 12 passes.
                                                                                                   RuleFor(Function(c) c.empresa) _
                                                                                                  .GreaterThan(CShort(0)) _
                                                                                                  .WithMessage("O código da empresa deve ser numérico e maior que zero.")
                                                                                               End Sub)

            ' A Nothing or empty obra skips the check entirely; for example "AB123" passes at 5
            ' characters, but "AB1234" fails.
            [When](Function(c As ConsultarItensContratoEmpresaRequest) Not String.IsNullOrEmpty(c.obra), Sub()
                                                                                                           RuleFor(Function(c) c.obra) _
                                                                                                          .MaximumLength(5) _
                                                                                                          .WithMessage("A propriedade obra deve ter no máximo 5 caracteres alfanuméricos.")
                                                                                                       End Sub)

            ' A Nothing list and an empty list both skip the element rule, so both pass
            ' validation.
            [When](Function(c As ConsultarItensContratoEmpresaRequest) Not IsNothing(c.contratos) AndAlso c.contratos.Count > 0, Sub()
                                                                                                                                   ' RuleForEach applies the Must predicate to every
                                                                                                                                   ' element and reports a separate failure for each
                                                                                                                                   ' element that fails.
                                                                                                                                   RuleForEach(Function(c) c.contratos) _
                                                                                                                                  .Must(Function(contract As Integer)
                                                                                                                                            Return IsNumeric(contract)
                                                                                                                                        End Function) _
                                                                                                                                  .WithMessage("Todos os elementos da lista de contratos devem ser números inteiros.")
                                                                                                                               End Sub)

            ' Same guard as for contratos: the situacoes rule runs only for a non-null list with
            ' at least one element.
            [When](Function(c As ConsultarItensContratoEmpresaRequest) Not IsNothing(c.situacoes) AndAlso c.situacoes.Count > 0, Sub()
                                                                                                                                   ' The CType gives RuleForEach Byte elements,
                                                                                                                                   ' matching the Byte parameter that IsValidSituation
                                                                                                                                   ' takes.
                                                                                                                                   RuleForEach(Function(c) CType(c.situacoes, IEnumerable(Of Byte))) _
                                                                                                                                  .Must(Function(situation As Byte) IsValidSituation(situation)) _
                                                                                                                                  .WithMessage("Os valores da lista de situações não são válidos. Deve estar no intervalo de 0 a 4.")
                                                                                                                               End Sub)
        End Sub

        ''' <summary>
        ''' Accepts exactly the values 0 through 4, so for example 3 is accepted while 5 or 255 are
        ''' rejected.
        ''' </summary>
        Private Function IsValidSituation(ByVal situation As Byte) As Boolean
            ' A new five-element array is built on each call and searched linearly.
            Return New Byte() {0, 1, 2, 3, 4}.Contains(situation)
        End Function
    End Class

End Namespace
