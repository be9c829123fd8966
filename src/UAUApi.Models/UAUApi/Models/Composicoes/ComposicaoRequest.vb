' Defines the request for querying compositions and a filter-only variant. The Validator attribute
' binds each one to a FluentValidation validator that checks a single text field. Only descricao
' and filtro are validated; the other fields of ComposicaoRequest pass through as sent.
Option Explicit On

Imports FluentValidation.Attributes
Imports FluentValidation

Namespace UAUApi.Models.Composicoes

    <Validator(GetType(ComposicaoRequestValidation))>
    Public Class ComposicaoRequest

        Public descricao As String
        Public empresa As String
        Public codigo As String
        Public qtd_entrada As Int32
        Public tipo_saida As String
        Public seq_servmat As Int32
        Public filtro As String

    End Class

    Public Class ComposicaoRequestValidation
        Inherits AbstractValidator(Of ComposicaoRequest)

        Sub New()
            ' VB's = operator treats Nothing as equal to an empty string, so this When guard
            ' matches a missing or empty descricao, and NotEmpty then fails it with the message. A
            ' whitespace-only value such as " " does not match the guard and is accepted.
            [When](Function(c As ComposicaoRequest) c.descricao = "", Sub()
                                                                                                  RuleFor(Function(c As ComposicaoRequest) c.descricao) _
                                                                                                      .NotEmpty().
                                                                                                        WithMessage("A descrição da composição deve ser informada.")
                                                                                              End Sub)
        End Sub
    End Class

    <Validator(GetType(ComposicaoComFiltroRequestValidation))>
    Public Class ComposicaoComFiltroRequest

        Public filtro As String

    End Class

    Public Class ComposicaoComFiltroRequestValidation
        Inherits AbstractValidator(Of ComposicaoComFiltroRequest)

        Sub New()
            ' Same pattern for filtro: Nothing or an empty string yields the error, and any other
            ' value, including spaces only, passes.
            [When](Function(c As ComposicaoComFiltroRequest) c.filtro = "", Sub()
                                                                                                        RuleFor(Function(c As ComposicaoComFiltroRequest) c.filtro) _
                                                                                                      .NotEmpty().
                                                                                                        WithMessage("O filtro para a consulta deve ser informado.")
                                                                                                    End Sub)
        End Sub

    End Class

End Namespace
