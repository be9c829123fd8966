' Defines an allocation entry, a request that wraps a list of entries, a response shape, and the
' FluentValidation rules for the entries and the request. The request is linked to its validator
' by attribute. That validator rejects a missing or empty list and then applies the entry
' validator to each element. Each item is therefore checked for positive company codes, string
' lengths, a non-default MesFolha and a QtdeAlocada between 0 and 31.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports FluentValidation.Validators
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.AlocacaoMaoObra
Public Class EntidadeAlocacaoMaoObra
    <Required>
    Public Property CodEmpresaLotacao As Int16
    <Required>
    Public Property Matricula As String
    <Required, DataType(DataType.Date)>
    Public Property MesFolha As Date
    <Required>
    Public Property CodEmpresaAlocacao As Int16
    <Required>
    Public Property CodObraAlocacao As String
    <Required>
    Public Property QtdeAlocada As Double

End Class


''' <summary>
''' The Validator attribute lets FluentValidation's attribute-based factory find
''' AlocacaoMaoObraRequestValidation for this type.
''' </summary>
<Validator(GetType(AlocacaoMaoObraRequestValidation))>
Public Class AlocacaoMaoObraRequest
    <Required>
    Public Property ListaAlocacao As List(Of EntidadeAlocacaoMaoObra)

End Class

Public Class AlocacaoMaoObraRequestValidation
    Inherits AbstractValidator(Of AlocacaoMaoObraRequest)
    Public Sub New()
        ' NotEmpty fails both on Nothing and on a list with zero items; SetCollectionValidator
        ' then runs ListaAlocacaoValidation on each element.
        RuleFor(Function(c) c.ListaAlocacao).
            NotEmpty.WithMessage("Deve ser informado pelo menos uma alocação para o lançamento.").SetCollectionValidator(New ListaAlocacaoValidation)
    End Sub
End Class

Public Class ListaAlocacaoValidation
    Inherits AbstractValidator(Of EntidadeAlocacaoMaoObra)
    Public Sub New()
        ' Zero and negative codes fail, and the upper bound is the Int16 maximum, so the range
        ' covers every positive value.
        RuleFor(Function(c) c.CodEmpresaLotacao).
            InclusiveBetween(1, Short.MaxValue).WithMessage("O código da empresa de lotação deve estar entre 1 e 32767.")

        ' When Matricula is Nothing, the length check is skipped entirely.
        [When](Function(c) Not IsNothing(c.Matricula), Sub()
                                                         RuleFor(Function(c) c.Matricula).
                                                             MaximumLength(30).WithMessage("O código da matrícula deve possuir no máximo 30 caracteres.")
                                                     End Sub)

        ' Date is a value type, so this condition holds for every item and NotNull never fails;
        ' NotEmpty is the rule that rejects the default 01/01/0001 left by an absent date.
        [When](Function(c) Not IsNothing(c.MesFolha), Sub()
                                                        RuleFor(Function(c) c.MesFolha).
                                                          NotNull().WithMessage("Mês folha não informado ou com formato inválido.").
                                                          NotEmpty.WithMessage("Mês folha não informado ou com formato inválido.")
                                                    End Sub)

        RuleFor(Function(c) c.CodEmpresaAlocacao).
            InclusiveBetween(1, Short.MaxValue).WithMessage("O código da empresa de alocação deve estar entre 1 e 32767.")

        [When](Function(c) Not IsNothing(c.CodObraAlocacao), Sub()
                                                               RuleFor(Function(c) c.CodObraAlocacao).
                                                               MaximumLength(5).WithMessage("O código da obra de alocação deve possuir no máximo 5 caracteres.")
                                                           End Sub)


        ' Both ends are inclusive: 31 passes and 31.5 fails, while fractional values inside the
        ' range, such as 0.5, are accepted.
        RuleFor(Function(c) c.QtdeAlocada).
            InclusiveBetween(0, 31).WithMessage("A quantidade de alocação deve estar entre 0 e 31.")

    End Sub
End Class

''' <summary>
''' Mirrors the entry's fields and adds Motivo, a list of strings.
''' </summary>
Public Class AlocacaoMaoObraResponse
    <Required>
    Public Property CodEmpresaLotacao As Int16
    <Required>
    Public Property Matricula As String
    <Required, DataType(DataType.Date)>
    Public Property MesFolha As Date
    <Required>
    Public Property CodEmpresaAlocacao As Int16
    <Required>
    Public Property CodObraAlocacao As String
    <Required>
    Public Property QtdeAlocada As Double
    <Required>
    Public Property Motivo As List(Of String)

End Class

End Namespace
