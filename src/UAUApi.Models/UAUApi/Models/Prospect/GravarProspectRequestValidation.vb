' Validates a request to save a prospect with FluentValidation. Every rule is declared once in the
' constructor, so each validation run checks the same rule set against the request. Rules are
' grouped by the request's sections: the prospect, prospectFis, the interest with its products and
' neighbourhoods, phones, three kinds of address, and documents. Most groups sit inside a When
' block, so nested properties are read only when their parent object is present. Cross-section
' rules tie the sections together: an interest requires a responsible number and at least one
' product, and products or neighbourhoods require an interest.
Imports System.Text.RegularExpressions
Imports FluentValidation
Imports UAU.ContratosVendas.AppServices

Namespace UAUApi.Models.Prospect
''' <summary>
''' Validator for GravarProspectRequest. It holds no state of its own beyond the rules registered by
''' the constructor, and callers get the collected failures by running Validate on a request.
''' </summary>
Public Class GravarProspectRequestValidation
    Inherits AbstractValidator(Of GravarProspectRequest)

    ''' <summary>
    ''' Rules are evaluated in the order they are registered here, so failure messages come back
    ''' grouped section by section in this same sequence.
    ''' </summary>
    Public Sub New()
        ' Reports the single message for a missing prospect section. It is paired with the
        ' opposite condition on the next block, so exactly one of the two blocks applies to any
        ' request.
        [When](Function(x) IsNothing(x.prospect), Sub()
                                                    RuleFor(Function(c) c.prospect) _
                                                            .NotEmpty().WithMessage("As informações da classe 'prospect' devem ser informadas.")
                                                End Sub)
        ' Every rule in this block reads a property of c.prospect. The non-Nothing condition keeps
        ' those property lambdas from throwing on a request without a prospect; such a request
        ' gets only the message from the block above.
        [When](Function(x) Not IsNothing(x.prospect), Sub()
                                                        ' StopOnFirstFailure ends the chain at the first
                                                        ' failed check. A Nothing name yields only the first
                                                        ' message, an empty or whitespace-only string passes
                                                        ' NotNull and fails NotEmpty, and a 151-character
                                                        ' name passes both and fails only the length check.
                                                        RuleFor(Function(c) c.prospect.nomeProspect) _
                                                             .Cascade(CascadeMode.StopOnFirstFailure) _
                                                             .NotNull().WithMessage("O nome do prospect não pode estar vazio.") _
                                                             .NotEmpty().WithMessage("O nome do prospect não pode estar em branco.") _
                                                             .MaximumLength(150).WithMessage("O nome do prospect deve possuir no máximo 150 caracteres.")
                                                        ' The bound is a Byte, so the value is capped at 1
                                                        ' from above. A value of 2 passes the two presence
                                                        ' checks and then fails the comparison, producing
                                                        ' only that third message.
                                                        RuleFor(Function(c) c.prospect.naturezaJuridica) _
                                                             .Cascade(CascadeMode.StopOnFirstFailure) _
                                                             .NotNull().WithMessage("A natureza jurídica do prospect não pode estar vazia.") _
                                                             .NotEmpty().WithMessage("A natureza jurídica do prospect não pode estar em branco.") _
                                                             .LessThanOrEqualTo(CByte(1)).WithMessage("A natureza jurídica do prospect deve ser 0 (Física) ou 1 (Jurídica).")
                                                        ' The pattern anchors both ends and allows only
                                                        ' ASCII letters and digits. For example,
                                                        ' "12345678909" passes, while a formatted value with
                                                        ' dots, slashes or a dash fails the Must check.
                                                        ' Regex.IsMatch throws on Nothing, so the trailing
                                                        ' condition keeps the chain from running when
                                                        ' cpfCnpj is Nothing.
                                                        RuleFor(Function(c) c.prospect.cpfCnpj) _
                                                            .Cascade(CascadeMode.StopOnFirstFailure) _
                                                            .NotEmpty().WithMessage("O campo de CPF/CNPJ do prospect é obrigatório.") _
                                                            .MaximumLength(14).WithMessage("O campo de CPF/CNPJ do prospect deve possuir no máximo 14 caracteres.") _
                                                            .Must(Function(valor) Regex.IsMatch(valor, "^[a-zA-Z0-9]+$")).WithMessage("O CPF/CNPJ deve conter apenas caracteres alfanuméricos.").When(Function(x) Not IsNothing(x.prospect.cpfCnpj))
                                                        ' The upper bound is midnight of the day after the
                                                        ' constructor runs, and it is computed once at that
                                                        ' moment. With a construction date of the 10th, any
                                                        ' time on the 10th passes because it is earlier than
                                                        ' the 11th at 00:00, while the 11th at 00:00 fails
                                                        ' the strict LessThan.
                                                        RuleFor(Function(c) c.prospect.dataCadastro) _
                                                             .Cascade(CascadeMode.StopOnFirstFailure) _
                                                             .LessThan(DateAdd(DateInterval.Day, +1, Date.Today)).WithMessage("A data de cadastro não pode ser superior a data atual." & Date.Today)
                                                        ' MaximumLength passes Nothing, so this field is
                                                        ' optional and only a supplied value longer than 8
                                                        ' characters is rejected.
                                                        RuleFor(Function(c) c.prospect.usuarioCadastro) _
                                                             .Cascade(CascadeMode.StopOnFirstFailure) _
                                                             .MaximumLength(8).WithMessage("O usuário de cadastro deve possuir no máximo 8 caracteres.")
                                                        ' The value must be present and strictly positive.
                                                        ' Because of StopOnFirstFailure, a missing value
                                                        ' reports only the first message, while -3 passes
                                                        ' both presence checks and fails only
                                                        ' GreaterThan(0).
                                                        RuleFor(Function(c) c.prospect.canalComunicacao) _
                                                            .Cascade(CascadeMode.StopOnFirstFailure) _
                                                            .NotNull().WithMessage("O canal de comunicação não pode estar vazio.") _
                                                            .NotEmpty().WithMessage("O canal de comunicação não pode estar em branco.") _
                                                            .GreaterThan(0).WithMessage("O código do canal de comunicação deve ser maior que zero.")
                                                        ' MaximumLength ignores Nothing, so both email and
                                                        ' contato are optional and checked only for length
                                                        ' when supplied.
                                                        RuleFor(Function(c) c.prospect.email) _
                                                             .MaximumLength(400).WithMessage("O email do prospect deve possuir no máximo 400 caracteres.")
                                                        RuleFor(Function(c) c.prospect.contato) _
                                                             .MaximumLength(30).WithMessage("O contato do prospect deve possuir no máximo 30 caracteres.")
                                                        ' The When sits after NotEmpty, so it governs only
                                                        ' the checks before it: presence is demanded only
                                                        ' when buscouDePessoas is True, while GreaterThan(0)
                                                        ' is not tied to that flag. For example, a value of
                                                        ' -1 fails GreaterThan(0) whatever buscouDePessoas
                                                        ' holds.
                                                        RuleFor(Function(c) c.prospect.numeroCliente) _
                                                             .Cascade(CascadeMode.StopOnFirstFailure) _
                                                             .NotEmpty().WithMessage("O número do cliente deve ser informado caso o campo buscouDePessoas for 'true'").When(Function(z) z.buscouDePessoas.Equals(True)) _
                                                             .GreaterThan(0).WithMessage("O número do cliente deve ser maior que zero.")
                                                        ' Each trailing When covers the validators before it
                                                        ' in the chain, so both the presence check and the
                                                        ' positivity check run only when the request carries
                                                        ' a prospectInteresse. Without an interest, any
                                                        ' value, including none, is accepted here.
                                                        RuleFor(Function(c) c.prospect.numeroResponsavel) _
                                                             .Cascade(CascadeMode.StopOnFirstFailure) _
                                                             .NotEmpty().WithMessage("Foi informado o interesse do prospect. Assim, o número do resposável deverá ser informado.").When(Function(z) Not IsNothing(z.prospectInteresse)) _
                                                             .GreaterThan(0).WithMessage("O número do resposável deve ser maior que zero.").When(Function(z) Not IsNothing(z.prospectInteresse))
                                                    End Sub)
        ' Rules for the prospectFis section, registered only when that section is present. Each
        ' one either caps a code or limits a text length, so the section can be sent partly
        ' filled.
        [When](Function(x) Not IsNothing(x.prospectFis), Sub()
                                                           ' Comparison validators pass Nothing, so sexo is
                                                           ' checked only when supplied. With a Byte bound, 0
                                                           ' and 1 are accepted and 2 fails.
                                                           RuleFor(Function(c) c.prospectFis.sexo) _
                                                                .LessThanOrEqualTo(CByte(1)).WithMessage("O sexo do prospect deve ser 0 (Masculino) ou 1 (Feminino).")
                                                           ' The ranges are bounded only from above because a
                                                           ' Byte cannot be negative. For estadoCivil, 0
                                                           ' through 6 pass and 7 fails; for regimeDeBens on
                                                           ' the next rule, 0 through 3 pass.
                                                           RuleFor(Function(c) c.prospectFis.estadoCivil) _
                                                                .LessThanOrEqualTo(CByte(6)).WithMessage("O estado civil do prospect está fora do intervalo.")
                                                           RuleFor(Function(c) c.prospectFis.regimeDeBens) _
                                                                .LessThanOrEqualTo(CByte(3)).WithMessage("O regime de bens do prospect está fora do intervalo.")
                                                           ' Both parent names share the 150-character limit
                                                           ' used for the prospect's own name.
                                                           RuleFor(Function(c) c.prospectFis.nomeMae) _
                                                                 .MaximumLength(150).WithMessage("O nome da mãe do prospect deve possuir no máximo 150 caracteres.")
                                                           RuleFor(Function(c) c.prospectFis.nomePai) _
                                                                 .MaximumLength(150).WithMessage("O nome do pai do prospect deve possuir no máximo 150 caracteres.")
                                                           ' A supplied number must be strictly positive, so 0
                                                           ' is rejected. The comparison does not run on
                                                           ' Nothing, so the field may be omitted;
                                                           ' numeroNaturalidade further down follows the same
                                                           ' rule.
                                                           RuleFor(Function(c) c.prospectFis.numeroProfissao) _
                                                                .GreaterThan(0).WithMessage("O número da profissão deve ser maior que zero.")
                                                           ' moedaRenda here and codigoNacionalidade below are
                                                           ' both code fields limited to 5 characters. A
                                                           ' six-character code fails, while Nothing passes.
                                                           RuleFor(Function(c) c.prospectFis.moedaRenda) _
                                                                .MaximumLength(5).WithMessage("O código da moeda da renda deve possuir no máximo 5 caracteres.")
                                                           RuleFor(Function(c) c.prospectFis.cargo) _
                                                                 .MaximumLength(90).WithMessage("O cargo do prospect deve possuir no máximo 90 caracteres.")
                                                           RuleFor(Function(c) c.prospectFis.codigoNacionalidade) _
                                                                .MaximumLength(5).WithMessage("O código da nacionalidade do prospect deve possuir no máximo 5 caracteres.")
                                                           ' Each of the two personal references has the same
                                                           ' three limits: 150 characters for the name, 4 for
                                                           ' the DDD and 11 for the telephone. A change to one
                                                           ' reference's limits would leave the pair
                                                           ' inconsistent unless the other is changed too.
                                                           RuleFor(Function(c) c.prospectFis.referenciaPessoal1) _
                                                                .MaximumLength(150).WithMessage("A referência pessoal 1 do prospect deve possuir no máximo 150 caracteres.")
                                                           RuleFor(Function(c) c.prospectFis.referenciaPessoal1DDD) _
                                                                .MaximumLength(4).WithMessage("O DDD da referência pessoal 1 do prospect deve possuir no máximo 4 caracteres.")
                                                           RuleFor(Function(c) c.prospectFis.referenciaPessoal1Telefone) _
                                                                .MaximumLength(11).WithMessage("O telefone da referência pessoal 1 do prospect deve possuir no máximo 11 caracteres.")
                                                           RuleFor(Function(c) c.prospectFis.referenciaPessoal2) _
                                                                .MaximumLength(150).WithMessage("A referência pessoal 2 do prospect deve possuir no máximo 150 caracteres.")
                                                           RuleFor(Function(c) c.prospectFis.referenciaPessoal2DDD) _
                                                                .MaximumLength(4).WithMessage("O DDD da referência pessoal 2 do prospect deve possuir no máximo 4 caracteres.")
                                                           RuleFor(Function(c) c.prospectFis.referenciaPessoal2Telefone) _
                                                                .MaximumLength(11).WithMessage("O telefone da referência pessoal 2 do prospect deve possuir no máximo 11 caracteres.")
                                                           RuleFor(Function(c) c.prospectFis.numeroNaturalidade) _
                                                                .GreaterThan(0).WithMessage("O código da naturalidade do prospect deve ser maior que zero.")
                                                           ' Ties two prospectFis fields together. A True
                                                           ' uniaoEstavel is rejected only when estadoCivil is
                                                           ' Nothing, while False, or any value alongside a
                                                           ' supplied estadoCivil, passes this rule.
                                                           RuleFor(Function(c) c.prospectFis.uniaoEstavel) _
                                                               .NotEqual(True).WithMessage("A união estável não poderá ser 'true' se o estado civil não for informado.").When(Function(z) IsNothing(z.prospectFis.estadoCivil))
                                                       End Sub)

        ' Rules for the interest section, registered only when prospectInteresse is present. The
        ' presence of this section is also what switches on the responsible-number rule above and
        ' the product requirement below.
        [When](Function(x) Not IsNothing(x.prospectInteresse), Sub()
                                                                 ' No Cascade call is made on this chain, so it
                                                                 ' follows the default cascade mode instead of
                                                                 ' stopping at the first failure. The upper bound
                                                                 ' comes first and passes on Nothing, so a missing
                                                                 ' value is reported by the two presence checks that
                                                                 ' follow.
                                                                 RuleFor(Function(c) c.prospectInteresse.interessadoEm) _
                                                         .LessThanOrEqualTo(CByte(2)).WithMessage("Interesse do prospect fora do intervalo aceitável.") _
                                                         .NotNull().WithMessage("O tipo do interesse do prospect não pode estar vazio.") _
                                                         .NotEmpty().WithMessage("O  tipo do interesse do prospect não pode estar em branco.")
                                                                 ' This uses the same 8-character limit as the
                                                                 ' prospect's usuarioCadastro, applied to the
                                                                 ' interest's own field.
                                                                 RuleFor(Function(c) c.prospectInteresse.usuarioCadastro) _
                                                                        .MaximumLength(8).WithMessage("O usuário de cadastro deve possuir no máximo 8 caracteres.")
                                                                 ' Byte-typed cap: values 0 through 31 are accepted
                                                                 ' and 32 fails. Nothing passes because comparison
                                                                 ' validators skip missing values.
                                                                 RuleFor(Function(c) c.prospectInteresse.anexos) _
                                                                        .LessThanOrEqualTo(CByte(31)).WithMessage("O anexo do interesse do prospect está fora do intervalo aceitável.")
                                                                 ' This field has the same 8-character limit as the
                                                                 ' other user fields, and it is optional because
                                                                 ' MaximumLength passes Nothing.
                                                                 RuleFor(Function(c) c.prospectInteresse.usuarioQueAlterouStatus) _
                                                                        .MaximumLength(8).WithMessage("O usuário que alterou o status deve possuir no máximo 8 caracteres.")
                                                                 ' The status must stay between 0 and 4 given the
                                                                 ' Byte bound, and an omitted status is not checked.
                                                                 RuleFor(Function(c) c.prospectInteresse.status) _
                                                                        .LessThanOrEqualTo(CByte(4)).WithMessage("O status do interesse está fora do intervalo aceitável.")
                                                                 ' Both price bounds are required and must be
                                                                 ' non-negative. Each bound is checked on its own, so
                                                                 ' these rules reject, for example, a final value of
                                                                 ' -1 but compare neither bound with the other.
                                                                 RuleFor(Function(c) c.prospectInteresse.faixaPrecoInicial) _
                                                                     .NotNull().WithMessage("O valor da faixa de preço inicial não pode estar vazio.") _
                                                                     .NotEmpty().WithMessage("O valor da faixa de preço inicial não pode estar em branco.") _
                                                                     .GreaterThanOrEqualTo(0).WithMessage("O valor da faixa de preço inicial não pode ser negativo.")
                                                                 RuleFor(Function(c) c.prospectInteresse.faixaPrecoFinal) _
                                                                      .NotNull().WithMessage("O valor da faixa de preço final não pode estar vazio.") _
                                                                      .NotEmpty().WithMessage("O valor da faixa de preço final não pode estar em branco.") _
                                                                      .GreaterThanOrEqualTo(0).WithMessage("O valor da faixa de preço final não pode ser negativo.")
                                                                 ' The bound is written as a Short literal, 0S, to
                                                                 ' match the type of the room, garage and suite
                                                                 ' counts. A count of -1 fails, 0 passes and an
                                                                 ' omitted count is skipped.
                                                                 RuleFor(Function(c) c.prospectInteresse.qtdeDeQuartos) _
                                                                     .GreaterThanOrEqualTo(0S).WithMessage("A quantidade de quartos não pode ser negativa.")
                                                                 RuleFor(Function(c) c.prospectInteresse.qtdeDeGaragens) _
                                                                     .GreaterThanOrEqualTo(0S).WithMessage("A quantidade de garagens não pode ser negativa.")
                                                                 RuleFor(Function(c) c.prospectInteresse.qtdeDeSuites) _
                                                                     .GreaterThanOrEqualTo(0S).WithMessage("A quantidade de suítes não pode ser negativa.")
                                                                 ' This uses the same construction-time bound as the
                                                                 ' prospect's dataCadastro: any moment before
                                                                 ' midnight after the constructor's day is accepted.
                                                                 RuleFor(Function(c) c.prospectInteresse.dataCadastro) _
                                                                      .LessThan(DateAdd(DateInterval.Day, +1, Date.Today)).WithMessage("A data de cadastro não pode ser superior a data atual." & Date.Today)
                                                             End Sub)

        'Produto de Interesse
        RuleFor(Function(x) x.prospectInteresseProdutos).
            Cascade(CascadeMode.StopOnFirstFailure).
            NotEmpty().WithMessage("Deverá informar pelo menos um produto de interesse para o prospect.").
            When(Function(z) Not IsNothing(z.prospectInteresse)).
            SetCollectionValidator(New ProspectInteresseProdutoRequestValidation())

        ' Works as the counterpart of the product rule just above. That rule demands at least one
        ' product once an interest exists, and this one demands the interest once a product list
        ' exists, even an empty one. So a request with products but no interest fails here with
        ' the interest message.
        [When](Function(x) Not IsNothing(x.prospectInteresseProdutos), Sub()
                                                                         RuleFor(Function(c) c.prospectInteresse) _
                                                                            .NotEmpty().WithMessage("O produto do interesse foi informado. Assim, o interesse deve ser informado.")
                                                                     End Sub)

        'Bairro de Interesse
        [When](Function(x) Not IsNothing(x.prospectInteresseBairros), Sub()
                                                                        ' A neighbourhood list, even an empty one, requires
                                                                        ' an interest, in the same way as the product list.
                                                                        RuleFor(Function(c) c.prospectInteresse) _
                                                                           .NotEmpty().WithMessage("O bairro do interesse foi informado. Assim, o interesse deve ser informado.")
                                                                        ' The per-item neighbourhood validator runs only
                                                                        ' when the interest is also present. A request with
                                                                        ' neighbourhoods but no interest therefore gets only
                                                                        ' the missing-interest message above, not item-level
                                                                        ' messages.
                                                                        RuleFor(Function(x) x.prospectInteresseBairros).
                                                                               Cascade(CascadeMode.StopOnFirstFailure).
                                                                               SetCollectionValidator(New ProspectInteresseBairroRequestValidation()).
                                                                               When(Function(z) Not IsNothing(z.prospectInteresse))
                                                                    End Sub)

        ' Phones are mandatory for every request: a Nothing or empty list fails NotEmpty.
        ' StopOnFirstFailure then skips the per-item validator, so item messages appear only when
        ' at least one phone was sent.
        RuleFor(Function(x) x.prospectTelefones).
            Cascade(CascadeMode.StopOnFirstFailure).
            NotEmpty().WithMessage("Deverá informar pelo menos um telefone para o prospect.").
            SetCollectionValidator(New ProspectTelefoneRequestValidation())

        ' Rules for the main address, registered only when it is present. The billing and
        ' commercial blocks below repeat the same field limits with their own type code.
        [When](Function(x) Not IsNothing(x.prospectEnderecoPrincipal), Sub()
                                                                         ' HasValue guards the Equal check, so tipoEndereco
                                                                         ' may be omitted. When supplied, only 0 is accepted
                                                                         ' for this address slot.
                                                                         RuleFor(Function(c) c.prospectEnderecoPrincipal.tipoEndereco) _
                                                                            .Equal(CByte(0)).WithMessage("O tipo de endereço deve ser 0 - Principal.").When(Function(z) z.prospectEnderecoPrincipal.tipoEndereco.HasValue)
                                                                         RuleFor(Function(c) c.prospectEnderecoPrincipal.logradouro) _
                                                                             .MaximumLength(100).WithMessage("O logradouro deve possuir no máximo 100 caracteres.")
                                                                         RuleFor(Function(c) c.prospectEnderecoPrincipal.bairro) _
                                                                             .MaximumLength(100).WithMessage("O bairro deve possuir no máximo 100 caracteres.")
                                                                         RuleFor(Function(c) c.prospectEnderecoPrincipal.cidade) _
                                                                             .MaximumLength(50).WithMessage("A cidade deve possuir no máximo 50 caracteres.")
                                                                         ' The trailing When covers both checks, so when
                                                                         ' numeroCidade is given the UF must be non-empty and
                                                                         ' at most 5 characters. Together with the rules
                                                                         ' below it, this forms the chain logradouro → bairro
                                                                         ' → cidade → UF.
                                                                         RuleFor(Function(c) c.prospectEnderecoPrincipal.uf) _
                                                                             .Cascade(CascadeMode.StopOnFirstFailure) _
                                                                             .MaximumLength(5).WithMessage("A UF deve possuir no máximo 5 caracteres.") _
                                                                             .NotEmpty().WithMessage("O número da cidade foi informado. Assim, a UF deverá ser informada.").When(Function(z) Not IsNothing(z.prospectEnderecoPrincipal.numeroCidade))
                                                                         ' Integer.TryParse is given a literal for its ByRef
                                                                         ' result, so only its True or False matters. For
                                                                         ' example, "01310100" parses and passes, while
                                                                         ' "01310-100" has 9 characters and stops at
                                                                         ' MaximumLength. The When keeps ToString from being
                                                                         ' called on Nothing.
                                                                         RuleFor(Function(c) c.prospectEnderecoPrincipal.cep) _
                                                                             .Cascade(CascadeMode.StopOnFirstFailure) _
                                                                             .MaximumLength(8).WithMessage("O CEP deve possuir no máximo 8 caracteres.").Must(Function(numerico) Integer.TryParse(numerico.ToString(), 0)).WithMessage("O CEP deve ser numérico.").When(Function(z) Not IsNothing(z.prospectEnderecoPrincipal.cep))
                                                                         RuleFor(Function(c) c.prospectEnderecoPrincipal.numero) _
                                                                             .MaximumLength(20).WithMessage("O número deve possuir no máximo 20 caracteres.")
                                                                         RuleFor(Function(c) c.prospectEnderecoPrincipal.complemento) _
                                                                             .MaximumLength(80).WithMessage("O complemento deve possuir no máximo 80 caracteres.")
                                                                         RuleFor(Function(c) c.prospectEnderecoPrincipal.referencia) _
                                                                             .MaximumLength(80).WithMessage("A referência deve possuir no máximo 80 caracteres.")
                                                                         ' Both checks run only when numeroBairro is given,
                                                                         ' because the trailing When covers the whole chain.
                                                                         ' In that case a missing city number passes
                                                                         ' GreaterThan and then fails NotEmpty, while 0 stops
                                                                         ' at GreaterThan.
                                                                         RuleFor(Function(c) c.prospectEnderecoPrincipal.numeroCidade) _
                                                                             .Cascade(CascadeMode.StopOnFirstFailure) _
                                                                             .GreaterThan(0).WithMessage("O número da cidade deve ser maior que zero.") _
                                                                             .NotEmpty().WithMessage("O número do bairro foi informado. Assim, o número da cidade deverá ser informado.").When(Function(z) Not IsNothing(z.prospectEnderecoPrincipal.numeroBairro))
                                                                         ' The next link in the same chain: once
                                                                         ' numeroLogradouro is given, numeroBairro must be
                                                                         ' present and positive.
                                                                         RuleFor(Function(c) c.prospectEnderecoPrincipal.numeroBairro) _
                                                                             .Cascade(CascadeMode.StopOnFirstFailure) _
                                                                             .GreaterThan(0).WithMessage("O número do bairro deve ser maior que zero.") _
                                                                             .NotEmpty().WithMessage("O número do logradouro foi informado. Assim, o número do bairro deverá ser informado.").When(Function(z) Not IsNothing(z.prospectEnderecoPrincipal.numeroLogradouro))
                                                                         ' This rule starts the dependency chain. For
                                                                         ' example, numeroLogradouro 10 with no numeroBairro
                                                                         ' fails the rule above; adding numeroBairro 5
                                                                         ' without numeroCidade fails the city rule; adding
                                                                         ' the city number then requires a non-empty UF.
                                                                         RuleFor(Function(c) c.prospectEnderecoPrincipal.numeroLogradouro) _
                                                                             .GreaterThan(0).WithMessage("O número do logradouro deve ser maior que zero.")
                                                                         ' Only the main address limits enderecoProprio,
                                                                         ' capping it at 1; the billing and commercial blocks
                                                                         ' have no such rule.
                                                                         RuleFor(Function(c) c.prospectEnderecoPrincipal.enderecoProprio) _
                                                                             .LessThanOrEqualTo(CByte(1)).WithMessage("O campo endereço próprio está fora do intervalo aceitável.")
                                                                     End Sub)

        ' The billing address has the same field limits and the same logradouro → bairro → cidade
        ' → UF chain as the main address, without the enderecoProprio cap.
        [When](Function(x) Not IsNothing(x.prospectEnderecoCobranca), Sub()
                                                                        ' When supplied, tipoEndereco must be 1 in this
                                                                        ' slot, so an address sent as billing cannot carry
                                                                        ' another slot's type code.
                                                                        RuleFor(Function(c) c.prospectEnderecoCobranca.tipoEndereco) _
                                                                           .Equal(CByte(1)).WithMessage("O tipo de endereço deve ser 1 - Cobrança.").When(Function(z) z.prospectEnderecoCobranca.tipoEndereco.HasValue)
                                                                        RuleFor(Function(c) c.prospectEnderecoCobranca.logradouro) _
                                                                            .MaximumLength(100).WithMessage("O logradouro deve possuir no máximo 100 caracteres.")
                                                                        RuleFor(Function(c) c.prospectEnderecoCobranca.bairro) _
                                                                             .MaximumLength(100).WithMessage("O bairro deve possuir no máximo 100 caracteres.")
                                                                        RuleFor(Function(c) c.prospectEnderecoCobranca.cidade) _
                                                                             .MaximumLength(50).WithMessage("A cidade deve possuir no máximo 50 caracteres.")
                                                                        RuleFor(Function(c) c.prospectEnderecoCobranca.uf) _
                                                                            .Cascade(CascadeMode.StopOnFirstFailure) _
                                                                            .MaximumLength(5).WithMessage("A UF deve possuir no máximo 5 caracteres.") _
                                                                            .NotEmpty().WithMessage("O número da cidade foi informado. Assim, a UF deverá ser informada.").When(Function(z) Not IsNothing(z.prospectEnderecoCobranca.numeroCidade))
                                                                        ' This uses the same CEP check as the main address:
                                                                        ' at most 8 characters that Integer.TryParse
                                                                        ' accepts, evaluated only when a CEP is sent.
                                                                        RuleFor(Function(c) c.prospectEnderecoCobranca.cep) _
                                                                            .Cascade(CascadeMode.StopOnFirstFailure) _
                                                                            .MaximumLength(8).WithMessage("O CEP deve possuir no máximo 8 caracteres.").Must(Function(numerico) Integer.TryParse(numerico.ToString(), 0)).WithMessage("O CEP deve ser numérico.").When(Function(z) Not IsNothing(z.prospectEnderecoCobranca.cep))
                                                                        RuleFor(Function(c) c.prospectEnderecoCobranca.numero) _
                                                                            .MaximumLength(20).WithMessage("O número deve possuir no máximo 20 caracteres.")
                                                                        RuleFor(Function(c) c.prospectEnderecoCobranca.complemento) _
                                                                            .MaximumLength(80).WithMessage("O complemento deve possuir no máximo 80 caracteres.")
                                                                        RuleFor(Function(c) c.prospectEnderecoCobranca.referencia) _
                                                                            .MaximumLength(80).WithMessage("A referência deve possuir no máximo 80 caracteres.")
                                                                        RuleFor(Function(c) c.prospectEnderecoCobranca.numeroCidade) _
                                                                            .Cascade(CascadeMode.StopOnFirstFailure) _
                                                                            .GreaterThan(0).WithMessage("O número da cidade deve ser maior que zero.") _
                                                                            .NotEmpty().WithMessage("O número do bairro foi informado. Assim, o número da cidade deverá ser informado.").When(Function(z) Not IsNothing(z.prospectEnderecoCobranca.numeroBairro))
                                                                        RuleFor(Function(c) c.prospectEnderecoCobranca.numeroBairro) _
                                                                            .Cascade(CascadeMode.StopOnFirstFailure) _
                                                                            .GreaterThan(0).WithMessage("O número do bairro deve ser maior que zero.") _
                                                                            .NotEmpty().WithMessage("O número do logradouro foi informado. Assim, o número do bairro deverá ser informado.").When(Function(z) Not IsNothing(z.prospectEnderecoCobranca.numeroLogradouro))
                                                                        RuleFor(Function(c) c.prospectEnderecoCobranca.numeroLogradouro) _
                                                                            .GreaterThan(0).WithMessage("O número do logradouro deve ser maior que zero.")
                                                                    End Sub)

        ' The commercial address repeats the main address's field limits and dependency chain and
        ' adds a positive codigoEmpresa.
        [When](Function(x) Not IsNothing(x.prospectEnderecoComercial), Sub()
                                                                         ' When supplied, only 2 is accepted for this slot,
                                                                         ' which keeps the three address slots from being
                                                                         ' swapped.
                                                                         RuleFor(Function(c) c.prospectEnderecoComercial.tipoEndereco) _
                                                                             .Equal(CByte(2)).WithMessage("O tipo de endereço deve ser 2 - Comercial.").When(Function(z) z.prospectEnderecoComercial.tipoEndereco.HasValue)
                                                                         RuleFor(Function(c) c.prospectEnderecoComercial.logradouro) _
                                                                             .MaximumLength(100).WithMessage("O logradouro deve possuir no máximo 100 caracteres.")
                                                                         RuleFor(Function(c) c.prospectEnderecoComercial.bairro) _
                                                                             .MaximumLength(100).WithMessage("O bairro deve possuir no máximo 100 caracteres.")
                                                                         RuleFor(Function(c) c.prospectEnderecoComercial.cidade) _
                                                                             .MaximumLength(50).WithMessage("A cidade deve possuir no máximo 50 caracteres.")
                                                                         RuleFor(Function(c) c.prospectEnderecoComercial.uf) _
                                                                             .Cascade(CascadeMode.StopOnFirstFailure) _
                                                                             .MaximumLength(5).WithMessage("A UF deve possuir no máximo 5 caracteres.") _
                                                                             .NotEmpty().WithMessage("O número da cidade foi informado. Assim, a UF deverá ser informada.").When(Function(z) Not IsNothing(z.prospectEnderecoComercial.numeroCidade))
                                                                         RuleFor(Function(c) c.prospectEnderecoComercial.cep) _
                                                                             .Cascade(CascadeMode.StopOnFirstFailure) _
                                                                             .MaximumLength(8).WithMessage("O CEP deve possuir no máximo 8 caracteres.").Must(Function(numerico) Integer.TryParse(numerico.ToString(), 0)).WithMessage("O CEP deve ser numérico.").When(Function(z) Not IsNothing(z.prospectEnderecoComercial.cep))
                                                                         RuleFor(Function(c) c.prospectEnderecoComercial.numero) _
                                                                             .MaximumLength(20).WithMessage("O número deve possuir no máximo 20 caracteres.")
                                                                         RuleFor(Function(c) c.prospectEnderecoComercial.complemento) _
                                                                             .MaximumLength(80).WithMessage("O complemento deve possuir no máximo 80 caracteres.")
                                                                         RuleFor(Function(c) c.prospectEnderecoComercial.referencia) _
                                                                             .MaximumLength(80).WithMessage("A referência deve possuir no máximo 80 caracteres.")
                                                                         RuleFor(Function(c) c.prospectEnderecoComercial.numeroCidade) _
                                                                             .Cascade(CascadeMode.StopOnFirstFailure) _
                                                                             .GreaterThan(0).WithMessage("O número da cidade deve ser maior que zero.") _
                                                                             .NotEmpty().WithMessage("O número do bairro foi informado. Assim, o número da cidade deverá ser informado.").When(Function(z) Not IsNothing(z.prospectEnderecoComercial.numeroBairro))
                                                                         RuleFor(Function(c) c.prospectEnderecoComercial.numeroBairro) _
                                                                             .Cascade(CascadeMode.StopOnFirstFailure) _
                                                                             .GreaterThan(0).WithMessage("O número do bairro deve ser maior que zero.") _
                                                                             .NotEmpty().WithMessage("O número do logradouro foi informado. Assim, o número do bairro deverá ser informado.").When(Function(z) Not IsNothing(z.prospectEnderecoComercial.numeroLogradouro))
                                                                         RuleFor(Function(c) c.prospectEnderecoComercial.numeroLogradouro) _
                                                                             .GreaterThan(0).WithMessage("O número do logradouro deve ser maior que zero.")
                                                                         ' The bound is a Short, matching the field's type. A
                                                                         ' supplied 0 or negative code fails, while an
                                                                         ' omitted code passes because comparison validators
                                                                         ' skip Nothing.
                                                                         RuleFor(Function(c) c.prospectEnderecoComercial.codigoEmpresa) _
                                                                             .GreaterThan(CShort(0)).WithMessage("O número da empresa deve ser maior que zero.")
                                                                     End Sub)

        ' Documents are optional. When the list is present, each element is passed to
        ' ProspectDocValidation and its failures are added to this request's results; no minimum
        ' count is enforced.
        [When](Function(x) Not IsNothing(x.prospectDoc), Sub()
                                                           RuleFor(Function(x) x.prospectDoc).
                                                                Cascade(CascadeMode.StopOnFirstFailure).
                                                                SetCollectionValidator(New ProspectDocValidation())
                                                       End Sub)
    End Sub

End Class
End Namespace
