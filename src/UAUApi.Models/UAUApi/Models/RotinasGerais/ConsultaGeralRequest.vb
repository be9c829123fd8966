' Defines the request for creating a general query (SQL clause, description, folder code, status
' and an optional parameter list) and its FluentValidation rules. The Validator attribute ties the
' request type to ConsultaGeralRequestValidation. That validator checks Descricao and CodigoPasta
' on the request and hands each item of Parametros to the nested ParametrosValidation. The
' DataAnnotations Required attributes are a separate check from these fluent rules.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.RotinasGerais

    <Validator(GetType(ConsultaGeralRequestValidation))>
    Public Class ConsultaGeralRequest
        <Required>
        Public Property ClausulaSql As String

        <Required>
        Public Property Descricao As String

        <Required>
        Public Property CodigoPasta As String

        <Required>
        Public Property Status As Byte

        Public Property Parametros As List(Of Parametros)

    End Class

    Public Class Parametros
        <Required>
        Public Property Parametro As String

        <Required>
        Public Property Descricao As String

        <Required>
        Public Property Tipo As Byte

        <Required>
        Public Property Origem As Byte

        <Required>
        Public Property Restrito As Byte

        <Required>
        Public Property MultiSelecao As Byte

        Public Property Valor As String

    End Class

    Public Class ConsultaGeralRequestValidation
        Inherits AbstractValidator(Of ConsultaGeralRequest)

        Public Sub New()
            ' StopOnFirstFailure makes each property report only its first failing check. A null
            ' description yields just the null message, not the blank one as well, and a
            ' 501-character text passes NotNull and NotEmpty and fails only at Length.
            RuleFor(Function(x) x.Descricao).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A descrição não pode estar vazia.").NotEmpty().
              WithMessage("A descrição não pode estar em branco.").Length(1, 500).
              WithMessage("A descrição deve possuir no máximo 500 caracteres.")
            RuleFor(Function(x) x.CodigoPasta).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O código da pasta não pode estar vazio.").NotEmpty().
              WithMessage("O código da pasta não pode estar em branco").Length(1, 32).
              WithMessage("O código da pasta deve possuir no máximo 32 caracteres.")

            ' Each list item is run through ParametrosValidation, so a bad item's errors are
            ' reported under that item's position in the list.
            RuleFor(Function(x) x.Parametros).SetCollectionValidator(New ParametrosValidation())
        End Sub

        Public Class ParametrosValidation
            Inherits AbstractValidator(Of Parametros)

            Public Sub New()
                ' Same cascade order as above, with limits of 130 characters (parameter) and 250 (description).
                RuleFor(Function(x) x.Parametro).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O parâmetro não pode estar vazio.").NotEmpty().
            WithMessage("O parâmetro não pode estar em branco.").Length(1, 130).
            WithMessage("O parâmetro deve possuir no máximo 130 caracteres.")

                ' Only Parametro and Descricao have fluent rules here; Valor has no check of any
                ' kind and may be null.
                RuleFor(Function(x) x.Descricao).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A descrição não pode estar vazia.").NotEmpty().
              WithMessage("A descrição não pode estar em branco.").Length(1, 250).
              WithMessage("A descrição deve possuir no máximo 250 caracteres.")
            End Sub
        End Class
    End Class

End Namespace
