' Request models for inserting and deleting structure items and whole structures, each tied by the
' Validator attribute to a FluentValidation validator whose constructor registers its rules. Every
' rule chain uses StopOnFirstFailure, so a property reports at most the first failing check in its
' chain, while separate RuleFor calls are checked independently of each other. The plain classes
' at the end carry structure and contract identifiers and have no rules attached.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Estrutura
    ''' <summary>
    ''' The Validator attribute lets the FluentValidation integration pick
    ''' InserirItemNaEstruturaRequestValidation for this model; the Required annotations are
    ''' separate DataAnnotations checks.
    ''' </summary>
    <Validator(GetType(InserirItemNaEstruturaRequestValidation))>
    Public Class InserirItemNaEstruturaRequest
        <Required>
        Public Property codigoEstrutura As Integer
        <Required>
        Public Property tipoEstrutura As Byte
        <Required>
        Public Property sequencia As String
        <Required>
        Public Property codigoItem As String
    End Class

    <Validator(GetType(ExcluirItemDeEstruturaRequestValidation))>
    Public Class ExcluirItemDeEstruturaRequest
        <Required>
        Public Property codigoItem As String
    End Class

    <Validator(GetType(ExcluirEstruturaRequestValidation))>
    Public Class ExcluirEstruturaRequest
        <Required>
        Public Property codigoEstrutura As Integer
        <Required>
        Public Property sequencia As String
    End Class


    ''' <summary>
    ''' Both codigoItem and descricaoItem must be non-empty, with at most 30 and 50 characters;
    ''' because the chain stops at the first failure, the length message appears only for text that
    ''' is non-empty and too long.
    ''' </summary>
    Public Class InserirItemDeEstruturaRequestValidation
        Inherits AbstractValidator(Of InserirItemDeEstruturaRequest)

        Sub New()
            RuleFor(Function(x) x.codigoItem).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código do item não pode estar vazio.").
                                                    MaximumLength(30).WithMessage("O código do item deve possuir no máximo 30 caracteres.")
            RuleFor(Function(x) x.descricaoItem).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("A descrição do item não pode estar vazia.").
                                                     MaximumLength(50).WithMessage("A descrição do item deve possuir no máximo 50 caracteres.")
        End Sub
    End Class

    Public Class InserirEstruturaRequestValidation
        Inherits AbstractValidator(Of InserirEstruturaRequest)

        Sub New()
            RuleFor(Function(x) x.descricao).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("A descrição da estrutura não pode estar vazia.").
                                             MaximumLength(50).WithMessage("A descrição da estrutura deve possuir no máximo 50 caracteres.")
        End Sub
    End Class

    Public Class InserirItemNaEstruturaRequestValidation
        Inherits AbstractValidator(Of InserirItemNaEstruturaRequest)

        Sub New()

            ' NotEmpty on an Integer fails only for 0, so 0 gets the first message. A negative
            ' value such as -5 passes NotEmpty and then fails InclusiveBetween, giving the second
            ' message.
            RuleFor(Function(x) x.codigoEstrutura).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código da estrutura deve estar informado e ser numérico no intervalo entre 1 e " & Integer.MaxValue).
                                                   InclusiveBetween(1, Integer.MaxValue).WithMessage("O código da estrutura deve estar no intervalo entre 1 e " & Integer.MaxValue)

            ' tipoEstrutura is a Byte, so IsNothing is False for it and this condition holds for
            ' every request. NotNull cannot fail on a Byte, so in practice only the range check
            ' decides, accepting 0 or 1.
            [When](Function(x) Not IsNothing(x.tipoEstrutura), Sub()
                                                                 RuleFor(Function(c) c.tipoEstrutura).Cascade(CascadeMode.StopOnFirstFailure).NotNull().
                                                                                      WithMessage($"O tipo da estrutura não pode estar vazio.").
                                                                                      InclusiveBetween(CByte(0), CByte(1)).
                                                                                      WithMessage($"O tipo da estrutura deve ser:  0-Nível ou 1-Item")
                                                             End Sub)

            ' When sequencia is Nothing, the rule is skipped, so the NotNull inside never fires.
            ' An empty string passes, and a 21-character string fails the 20-character limit.
            [When](Function(x) Not IsNothing(x.sequencia), Sub()
                                                             RuleFor(Function(c) c.sequencia).Cascade(CascadeMode.StopOnFirstFailure).NotNull().
                                                                                  WithMessage($"A sequência da estrutura não pode estar vazia.").
                                                                                  MaximumLength(20).
                                                                                  WithMessage($"A sequência da estrutura deve possuir no máximo 20 caracteres.")
                                                         End Sub)

            ' Unlike the delete request's rule, this one skips Nothing and accepts an empty
            ' string, only capping the length at 30 characters.
            [When](Function(x) Not IsNothing(x.codigoItem), Sub()
                                                              RuleFor(Function(c) c.codigoItem).Cascade(CascadeMode.StopOnFirstFailure).NotNull().
                                                                                   WithMessage($"O código do item não pode estar vazio.").
                                                                                   MaximumLength(30).
                                                                                   WithMessage($"O código do item deve possuir no máximo 30 caracteres.")
                                                          End Sub)

        End Sub
    End Class

    Public Class ExcluirItemDeEstruturaRequestValidation
        Inherits AbstractValidator(Of ExcluirItemDeEstruturaRequest)

        Sub New()

            ' For strings, NotEmpty rejects Nothing, an empty string and whitespace-only text, so
            ' the item code is mandatory here.
            RuleFor(Function(x) x.codigoItem).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código do item não pode estar vazio.").
                                                    MaximumLength(30).WithMessage("O código do item deve possuir no máximo 30 caracteres.")
        End Sub
    End Class

    Public Class ExcluirEstruturaRequestValidation
        Inherits AbstractValidator(Of ExcluirEstruturaRequest)

        Sub New()

            ' Same checks as for insertion: 0 fails NotEmpty, and negative numbers fail the range.
            RuleFor(Function(x) x.codigoEstrutura).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código da estrutura deve estar informado e ser numérico no intervalo entre 1 e " & Integer.MaxValue).
                                                   InclusiveBetween(1, Integer.MaxValue).WithMessage("O código da estrutura deve estar no intervalo entre 1 e " & Integer.MaxValue)

            ' As with insertion, a Nothing sequencia skips validation, and a non-null value is
            ' limited to 20 characters.
            [When](Function(x) Not IsNothing(x.sequencia), Sub()
                                                             RuleFor(Function(c) c.sequencia).Cascade(CascadeMode.StopOnFirstFailure).NotNull().
                                                                                  WithMessage($"A sequência da estrutura não pode estar vazia.").
                                                                                  MaximumLength(20).
                                                                                  WithMessage($"A sequência da estrutura deve possuir no máximo 20 caracteres.")
                                                         End Sub)


        End Sub
    End Class

    Public Class ItemEstruturaResquest
        Public Property Codigo As Integer
    End Class

    ''' <summary>
    ''' Both lists are plain strings without rules, so they may arrive as Nothing or empty.
    ''' </summary>
    Public Class ListagemEstruturaContratoRequest
        Public Property EmpresasObras As List(Of String)
        Public Property Contratos As List(Of String)
    End Class

    ''' <summary>
    ''' Three integer identifiers with no validator or Required annotations attached.
    ''' </summary>
    Public Class EstruturaContratoRequest
        Public Property Empresa As Integer
        Public Property Contrato As Integer
        Public Property ItemContrato As Integer
    End Class


End Namespace
