' Checks a composition request with FluentValidation before it is used. The constructor registers
' every rule once, and validation runs them against each request passed to the validator. The
' private Definir methods are handed to When, so the rules they add apply only when the related
' field is not Nothing. Every rule chain uses CascadeMode.Stop, so the first failing check in a
' chain gives that field's single message. The rules cover text length limits, numeric ranges and
' small sets of allowed codes.
Imports FluentValidation
Imports UAUApi.Models.Composicoes


Namespace UAUApi.Models.Composicoes
''' <summary>
''' Validates a composition request. Each optional field is skipped when absent; otherwise a single
''' Portuguese message is reported per failing field.
''' </summary>
Public Class ComposicoesRequestValidation
    Inherits AbstractValidator(Of ComposicoesRequest)

    ''' <summary>
    ''' The conditions given to When and Unless are evaluated for each request at validation time,
    ''' not here, so one validator instance can check many requests.
    ''' </summary>
    Public Sub New()

        ' MaximumLength lets a value of Nothing pass, so this and the other length-only rules
        ' reject only text that is too long, such as an 11-character codigo.
        RuleFor(Function(x) x.codigo) _
            .Cascade(CascadeMode.Stop) _
            .MaximumLength(10) _
            .WithMessage("O código da composição deve ter no máximo 10 caracteres.")

        RuleFor(Function(x) x.descricao) _
            .Cascade(CascadeMode.Stop) _
            .MaximumLength(255) _
            .WithMessage("A descrição da composição deve ter no máximo 255 caracteres.")

        RuleFor(Function(x) x.unidade) _
            .Cascade(CascadeMode.Stop) _
            .MaximumLength(5) _
            .WithMessage("A unidade da composição deve ter no máximo 5 caracteres.")

        ' A request without status gets no status error at all, because
        ' DefinirRegrasStatusComposicoes adds its rules only under this condition.
        [When](Function(c) Not IsNothing(c.status), AddressOf DefinirRegrasStatusComposicoes)

        ' The Unless skips this rule when prodEquipe is Nothing, so x.Value is only read when a
        ' value is present.
        RuleFor(Function(x) x.prodEquipe) _
            .Cascade(CascadeMode.Stop) _
            .Must(Function(x) IsNumeric(x) AndAlso x.Value > 0) _
            .Unless(Function(y) IsNothing(y.prodEquipe)) _
            .WithMessage("A produção de equipe deve ser informada com um valor superior à 0.")

        RuleFor(Function(x) x.tipoCusto) _
            .Cascade(CascadeMode.Stop) _
            .Must(Function(c) c = "D" Or c = "I" Or c = "d" Or c = "i") _
            .Unless(Function(y) String.IsNullOrEmpty(y.tipoCusto)) _
            .WithMessage("O tipo de custo deve ser D - Direto ou I - Indireto.")

        ' Each step in this chain has its own message, and Stop ends the chain at the first
        ' failure. For example, 2 is numeric, so it reaches the 0/1 comparison and gets the last
        ' message.
        RuleFor(Function(x) x.civilPes) _
            .Cascade(CascadeMode.Stop) _
            .NotNull() _
            .WithMessage("O tipo de civil ou pesada não pode ficar vazio.") _
            .Must(Function(x) IsNumeric(x)) _
            .WithMessage("O tipo de civil ou pesada deve ser 0 - civil ou 1 - pesada.") _
            .Must(Function(c) c = 0 Or c = 1) _
            .Unless(Function(x) IsNothing(x.civilPes)) _
            .WithMessage("O tipo da composição deve ser preenchido apenas com os valores 0 - civil ou 1 - pesada.")

        ' NCM's length rule is registered only when NCM has a value.
        [When](Function(c) Not IsNothing(c.NCM), AddressOf DefinirRegrasNota)

        ' Stop makes the length check run first, so a value over 7 characters gets only the length
        ' message. The trailing Unless covers both checks, so blank or whitespace-only text
        ' passes.
        RuleFor(Function(c) c.CEST) _
            .Cascade(CascadeMode.Stop) _
            .MaximumLength(7) _
            .WithMessage("O código do CEST deve ter no máximo 7 caracteres.") _
            .Must(Function(x) IsNumeric(x) AndAlso CInt(x) > 0) _
            .Unless(Function(x) IsNothing(x.CEST) OrElse x.CEST.Trim() = "") _
            .WithMessage("O código da CEST deve ser preenchido com um número acima de 0 ou vazio.")

        ' aplicacao's range rule is added under this condition, and the rule's own Unless also
        ' skips blank text.
        [When](Function(c) Not IsNothing(c.aplicacao), AddressOf DefinirRegrasContasPagar)

        ' AndAlso short-circuits, so CInt runs only after the value is known to fit the Integer
        ' range. For example, "3000000000" fails at the upper bound and never reaches CInt, which
        ' would otherwise overflow. "0" fails at the first comparison.
        RuleFor(Function(x) x.codigoServicoFiscal) _
            .Cascade(CascadeMode.Stop) _
            .Must(Function(x) IsNumeric(x) AndAlso CDbl(x) > 0 AndAlso CDbl(x) <= Integer.MaxValue AndAlso CInt(x) > 0) _
            .Unless(Function(x) IsNothing(x.codigoServicoFiscal) OrElse x.codigoServicoFiscal.Trim() = "") _
            .WithMessage("O código de serviço fiscal deve ser preenchido com um número acima de 0 ou vazio.")

        ' Like the rules at the top, these length-only rules need no Unless, because Nothing
        ' already passes MaximumLength.
        RuleFor(Function(c) c.categoria) _
            .Cascade(CascadeMode.Stop) _
            .MaximumLength(30) _
            .WithMessage("O código da categoria deve ter no máximo 30 caracteres.")

        RuleFor(Function(c) c.categoriaMovFin) _
            .Cascade(CascadeMode.Stop) _
            .MaximumLength(5) _
            .WithMessage("O código da categoria de movimentação financeira deve ter no máximo 5 caracteres.")

        RuleFor(Function(c) c.CAP) _
            .Cascade(CascadeMode.Stop) _
            .MaximumLength(30) _
            .WithMessage("O código do CAP deve ter no máximo 30 caracteres.")

        RuleFor(Function(c) c.CAPEstorno) _
            .Cascade(CascadeMode.Stop) _
            .MaximumLength(30) _
            .WithMessage("O código do CAP de estorno deve ter no máximo 30 caracteres.")

        RuleFor(Function(c) c.CAPTransacaoFinanceira) _
            .Cascade(CascadeMode.Stop) _
            .MaximumLength(30) _
            .WithMessage("O código do CAP para transacao financeira deve ter no máximo 30 caracteres.")

        ' Confirmation rules are added only when confirmado has a value, in the same way as
        ' status.
        [When](Function(c) Not IsNothing(c.confirmado), AddressOf DefinirRegrasConfirmado)

        ' Only a lower bound of 0 is enforced. Unlike CEST, the text is not trimmed before the
        ' empty check.
        RuleFor(Function(x) x.porcQtdeExcedidaEntrega) _
            .Cascade(CascadeMode.Stop) _
            .Must(Function(x) IsNumeric(x) AndAlso CDbl(x) >= 0) _
            .Unless(Function(x) IsNothing(x.porcQtdeExcedidaEntrega) OrElse x.porcQtdeExcedidaEntrega = "") _
            .WithMessage("Foi informado valor inválido para o percentual de tolerância de quantidade excedida na entrega, considere valores de 0 à 100 ou vazio para deixar de utilizar a configuração.")

        ' The checks are the same as for the quantity tolerance. For example, "-1" fails, "" is
        ' skipped, and any value from 0 upward passes.
        RuleFor(Function(x) x.porcPrecoExcedidoEntrega) _
            .Cascade(CascadeMode.Stop) _
            .Must(Function(x) IsNumeric(x) AndAlso CDbl(x) >= 0) _
            .Unless(Function(x) IsNothing(x.porcPrecoExcedidoEntrega) OrElse x.porcPrecoExcedidoEntrega = "") _
            .WithMessage("Foi informado valor inválido para o percentual de tolerância de preço unitário excedido na entrega, considere valores positivos e não superiores à 100 ou vazio para deixar de utilizar a configuração.")

        RuleFor(Function(x) x.porcPrecoReduzidoEntrega) _
            .Cascade(CascadeMode.Stop) _
            .Must(Function(x) IsNumeric(x) AndAlso CDbl(x) >= 0) _
            .Unless(Function(x) IsNothing(x.porcPrecoReduzidoEntrega) OrElse x.porcPrecoReduzidoEntrega = "") _
            .WithMessage("Foi informado valor inválido para o percentual de tolerância de preço unitário reduzido na entrega, considere valores positivos e não superiores à 100 ou vazio para deixar de utilizar a configuração.")
    End Sub


    ''' <summary>
    ''' Registered only when status is not Nothing. Stop means the 0/1 comparison runs only after
    ''' IsNumeric passes. Both checks share one message, so the caller sees the same text either
    ''' way.
    ''' </summary>
    Private Sub DefinirRegrasStatusComposicoes()
        RuleFor(Function(x) x.status) _
            .Cascade(CascadeMode.Stop) _
            .Must(Function(x) IsNumeric(x)) _
            .WithMessage("O status deve ser 0 - ativo ou 1 - inativo.") _
            .Must(Function(c) c = 0 Or c = 1) _
            .WithMessage("O status deve ser 0 - ativo ou 1 - inativo.")

    End Sub

    Private Sub DefinirRegrasNota()
        ' An NCM of exactly 8 characters passes, and one of 9 fails.
        RuleFor(Function(c) c.NCM) _
            .Cascade(CascadeMode.Stop) _
            .MaximumLength(8) _
            .WithMessage("O código do NCM deve ter no máximo 8 caracteres.")
    End Sub

    ''' <summary>
    ''' The When already excludes Nothing. The Unless additionally skips blank text.
    ''' </summary>
    Private Sub DefinirRegrasContasPagar()
        ' Int16.MaxValue is 32767, so "32767" passes and "32768" fails. "0" fails because zero is
        ' not above 0, and "abc" fails because IsNumeric is false, so CDbl is never reached.
        RuleFor(Function(c) c.aplicacao) _
            .Cascade(CascadeMode.Stop) _
            .Must(Function(x) IsNumeric(x) AndAlso CDbl(x) > 0 AndAlso CDbl(x) <= Int16.MaxValue) _
            .Unless(Function(x) IsNothing(x.aplicacao) OrElse x.aplicacao.Trim() = "") _
            .WithMessage($"O código da aplicação financeira deve ser preenchido com um número acima de 0, inferior a {Int16.MaxValue} ou vazio.")
    End Sub

    ''' <summary>
    ''' Registered only when confirmado is not Nothing. The ordering and shared message work as for
    ''' status.
    ''' </summary>
    Private Sub DefinirRegrasConfirmado()
        RuleFor(Function(x) x.confirmado) _
            .Cascade(CascadeMode.Stop) _
            .Must(Function(x) IsNumeric(x)) _
            .WithMessage("O Status de confirmação do insumo deve ser 0 - Pendente / Não confirmado ou 1 - Confirmado.") _
            .Must(Function(c) c = 0 Or c = 1) _
            .WithMessage("O Status de confirmação do insumo deve ser 0 - Pendente / Não confirmado ou 1 - Confirmado.")
    End Sub

End Class
End Namespace
