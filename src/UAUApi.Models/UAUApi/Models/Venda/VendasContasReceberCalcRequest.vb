' Defines one entry of ConsultarContasReceberCalcRequest.Vendas and its FluentValidation
' validator, linked through the Validator attribute. Empresa must be present and positive, while
' Obra and Numero are checked only when supplied.
Imports FluentValidation.Attributes 
Imports FluentValidation 

Namespace UAUApi.Models.Venda
<Validator(GetType(VendasContasReceberCalcRequestValidation))> Public Class VendasContasReceberCalcRequest


    <System.ComponentModel.DataAnnotations.Required>
    Public Property Empresa As Short?
    Public Property Obra As String
    Public Property Numero As Integer?
End Class

Public Class VendasContasReceberCalcRequestValidation
    Inherits AbstractValidator(Of VendasContasReceberCalcRequest)
    ''' <summary>
    ''' Each rule sits in a When block keyed on whether the value is Nothing, so an absent Obra or
    ''' Numero yields no error.
    ''' </summary>
    Public Sub New()

        ' Runs only when Empresa is Nothing, so NotEmpty fails here every time and reports the
        ' missing-empresa message.
        [When](Function(c) IsNothing(c.Empresa), Sub()
                                                   RuleFor(Function(c) c.Empresa).NotEmpty().WithMessage("é obrigatório na propriedade de vendas informar pelo menos o parâmetro empresa.")
                                               End Sub)


        ' A present Empresa must exceed zero: 0 or -3 fails, 1 passes.
        [When](Function(c) Not IsNothing(c.Empresa), Sub()
                                                       RuleFor(Function(c) c.Empresa).GreaterThan(0s).WithMessage("O codigo da empresa deve ser numerico e maior que zero.")
                                                   End Sub)

        [When](Function(c) Not IsNothing(c.Obra), Sub()
                                                    ' An Obra of "ABCDE" passes, while "ABCDEF" fails.
                                                    RuleFor(Function(c) c.Obra).MaximumLength(5).WithMessage("O codigo da obra deve possuir no máximo 5 caracteres.")
                                                End Sub)

        [When](Function(c) Not IsNothing(c.Numero), Sub()
                                                      ' A present Numero of 0 fails, 15 passes.
                                                      RuleFor(Function(c) c.Numero).GreaterThan(0).WithMessage("O numero da venda deve ser numerico e maior que zero.")
                                                  End Sub)
    End Sub

End Class

End Namespace
