' Checks a DadosFiscaisRequest. Three provisioning and reporting fields must be present, a
' positive CodigoRet is required only when TributadoPeloRet is True, and DestacarImposto decides
' whether Impostos must be supplied or left out. Each rule reports its own message, so one request
' can collect several.
Imports FluentValidation

Namespace UAUApi.Models.Venda.Intermediacao
    Public Class DadosFiscaisRequestValidation
        Inherits AbstractValidator(Of DadosFiscaisRequest)

        Public Sub New()
            RuleFor(Function(df) df.ProvisaoCurtoPrazo).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A provisão de curto prazo não pode ser nula.")
            RuleFor(Function(df) df.ProvisaoLongoPrazo).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A provisão de longo prazo não pode ser nula.")
            RuleFor(Function(df) df.EnviarEfdContribuicoes).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("Enviar EFD - Contribuições/Reinf não pode ser nula.")

            ' This rule runs only when TributadoPeloRet is True, and then 0 or a negative code
            ' fails; for example, CodigoRet = 0 produces the RET message.
            RuleFor(Function(df) df.CodigoRet).Cascade(cascadeMode:=CascadeMode.StopOnFirstFailure).Must(
                Function(df)
                    Return df > 0
                End Function).When(Function(df) df.TributadoPeloRet = True).WithMessage("Se é tributado pelo RET, o código de tributação RET deve ser informado.")

            ' This rule and the next have opposite When conditions, so only one applies to a
            ' request; with DestacarImposto True an empty list still passes, and only Nothing
            ' fails.
            RuleFor(Function(df) df.Impostos).Cascade(cascadeMode:=CascadeMode.StopOnFirstFailure).Must(
                Function(df)
                    Return df IsNot Nothing
                End Function).When(Function(df) df.DestacarImposto = True).WithMessage("Se irá destacar impostos na venda, os dados dos impostos devem ser informados.")

            RuleFor(Function(df) df.Impostos).Cascade(cascadeMode:=CascadeMode.StopOnFirstFailure).Must(
                Function(df)
                    Return df Is Nothing OrElse df.Any() = False
                End Function).When(Function(df) df.DestacarImposto = False).WithMessage("Se não irá destacar impostos na venda, a lista de impostos deve ser nula ou vazia.")
        End Sub

    End Class
End Namespace
