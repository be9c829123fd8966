' Validates a GerarNotaFiscalRequest with FluentValidation before it is used. The constructor
' registers the rules once, and each validation run checks one request against every rule whose
' When condition holds, collecting messages from all failing rules. Within one rule chain,
' StopOnFirstFailure reports only the first failing check. Some rules check single fields; others
' take the whole request as their target to compare fields such as Especie, TipoNF, ChaveNfe and
' NomeArquivo. The flags DataDeEmissaoMaiorQueCadastro and DataDeEntradaMaiorQueCadastro turn off
' the upper bound on the two dates.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
    ''' <summary>
    ''' All checks are built in the constructor, so an instance holds no per-request state apart
    ''' from the date text fixed in two messages.
    ''' </summary>
    Public Class GerarNotaFiscalValidation
        Inherits AbstractValidator(Of GerarNotaFiscalRequest)

        Public Sub New()
            ' The order of the checks decides the message. NotEmpty treats null and the type's
            ' default as empty, so Empresa = 0 reports only "obrigatório" and the chain stops
            ' there. Empresa = -5 passes NotEmpty and fails the 1..Int16.MaxValue range.
            RuleFor(Function(x) x.Empresa).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código da empresa é obrigatório.").NotNull().WithMessage("O código da empresa não pode ser nulo.").InclusiveBetween(CShort(1), Int16.MaxValue).WithMessage($"O código da empresa do processo de pagamento deve estar no intervalo entre 1 e {Int16.MaxValue}.")
            ' For strings, NotEmpty also rejects text made only of whitespace, so "   " fails here
            ' before the length check. "123456" (6 characters) passes NotEmpty and fails the
            ' 5-character limit.
            RuleFor(Function(x) x.Obra).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código da obra é obrigatório.").NotNull().WithMessage("O código da obra não pode ser nulo.").MaximumLength(5).WithMessage("O código da obra deve possuir no máximo 5 caracteres.")
            ' As with Empresa, a zero NumeroProcesso gets the "obrigatório" message. The range
            ' message appears only for a negative value.
            RuleFor(Function(x) x.NumeroProcesso).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O número do processo é obrigatório.").NotNull().WithMessage("O número do proesso não pode ser nulo.").InclusiveBetween(1, Int32.MaxValue).WithMessage($"O número do processo deve estar no intervalo entre 1 e {Int32.MaxValue}.")
            RuleFor(Function(x) x.CodigoRemetente).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código do remetente é obrigatório.").NotNull().WithMessage("O código do remetente não pode ser nulo.").InclusiveBetween(1, Int32.MaxValue).WithMessage($"O código do remetente deve estar no intervalo entre 1 e {Int32.MaxValue}.")
            RuleFor(Function(x) x.Serie).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código da série é obrigatório.").NotNull().WithMessage("O código da série não pode ser nulo.").MaximumLength(5).WithMessage("O código da série deve possuir no máximo 5 caracteres.")
            RuleFor(Function(x) x.NumeroNotaFiscal).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O número da nota é obrigatório.").NotNull().WithMessage("O número da nota não pode ser nulo.").MaximumLength(20).WithMessage("O número da nota deve possuir no máximo 20 caracteres.")
            ' Parcela is optional. When it is absent, no rule runs. When it is present, 0 or a
            ' negative value fails.
            [When](Function(x) Not IsNothing(x.Parcela), Sub()
                                                           RuleFor(Function(c) c.Parcela).Cascade(CascadeMode.StopOnFirstFailure).InclusiveBetween(1, Int32.MaxValue).WithMessage($"O número da parcela deve estar no intervalo entre 1 e {Int32.MaxValue}")
                                                       End Sub)
            [When](Function(x) Not String.IsNullOrEmpty(x.ChaveNfe), Sub()
                                                                       RuleFor(Function(c) c.ChaveNfe).Cascade(CascadeMode.StopOnFirstFailure).MaximumLength(44).WithMessage("A Chave NF-e deve possuir no máximo 44 caracteres.")
                                                                   End Sub)
            [When](Function(x) Not String.IsNullOrEmpty(x.ArqNotaFiscal), Sub()
                                                                            ' The target is the whole request, so the failure is
                                                                            ' not tied to the NomeArquivo property. If
                                                                            ' ArqNotaFiscal and CaminhoOrigemArquivoLocal are
                                                                            ' both set and NomeArquivo is empty, two separate
                                                                            ' messages are returned.
                                                                            RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(c)
                                                                                                                                      Return Not String.IsNullOrEmpty(c.NomeArquivo)
                                                                                                                                  End Function).WithMessage("O nome do arquivo é obrigatório quando o arquivo da nota fiscal for informado.")
                                                                        End Sub)
            [When](Function(x) Not String.IsNullOrEmpty(x.CaminhoOrigemArquivoLocal), Sub()
                                                                                        RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(c)
                                                                                                                                                  Return Not String.IsNullOrEmpty(c.NomeArquivo)
                                                                                                                                              End Function).WithMessage("O nome do arquivo é obrigatório quando o caminho de origem do arquivo for informado.")
                                                                                    End Sub)
            [When](Function(x) x.Especie = "RE" Or x.Especie = "OU", Sub()
                                                                      RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(c)
                                                                                                                                Return Not c.NFEletronica
                                                                                                                            End Function).WithMessage("A nota não pode ser eletrônica para as espécies 'RE' ou 'OU' ")
                                                                  End Sub)
            ' With TipoNF Municipal, any non-empty ChaveNfe fails here, whatever the Especie. With
            ' Especie RE or OU, it fails for either TipoNF.
            [When](Function(x) x.TipoNF = TipoNF.Municipal Or (x.Especie = "RE" Or x.Especie = "OU"), Sub()
                                                                                                        RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(c)
                                                                                                                                                                   Return String.IsNullOrEmpty(c.ChaveNfe)
                                                                                                                                                               End Function).WithMessage("A Chave NF-e não deve ser informada quando o tipo da nota for 1 - Municipal ou a espécie for 'RE' ou 'OU'.")
                                                                                                    End Sub)
            ' Example: Especie "NF", TipoNF Estadual, a non-empty ChaveNfe and NumeroNotaFiscal
            ' "1234567890" (10 characters). The number passes the 20-character rule but fails this
            ' one. With an empty ChaveNfe, the same number is accepted.
            [When](Function(x) (x.Especie = "NF" Or x.Especie = "CT") And x.TipoNF = TipoNF.Estadual And Not String.IsNullOrEmpty(x.ChaveNfe), Sub()
                                                                                                                                                  RuleFor(Function(c) c.NumeroNotaFiscal).Cascade(CascadeMode.StopOnFirstFailure).MaximumLength(9).WithMessage("O número da nota deve possuir no máximo 9 caracteres quando o tipo for 0 - Estadual, a espécie for NF ou CT e for nota fiscal eletrônica.")
                                                                                                              End Sub)
            ' Any TipoNF value other than the two named members fails, for example a numeric value
            ' cast to the enum that matches no member.
            RuleFor(Function(x) x.TipoNF).Must(Function(c) c = TipoNF.Estadual Or c = TipoNF.Municipal).WithMessage("O tipo de nota fiscal deve ser 0 - Estadual ou 1 - Municipal")
            ' Only these five exact strings are accepted. Each comparison in Must uses VB's = on
            ' strings.
            RuleFor(Function(x) x.Especie).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("A espécie é obrigatória.").NotNull().WithMessage("A espécie não pode ser nula.").Must(Function(c) c = "NF" Or c = "CT" Or c = "RE" Or c = "OU" Or c = "CF").WithMessage("A espécie deve ser NF - Nota fiscal, CT - Conhecimento de transporte, RE - Recibo, OU - Outros documentos ou CF - Cupom fiscal.")
            ' CT and CF pass the general Especie rule but fail this one when TipoNF is Municipal.
            ' So, for example, Especie "CT" with Municipal gets only this message.
            [When](Function(x) x.TipoNF = TipoNF.Municipal, Sub()
                                                              RuleFor(Function(c) c.Especie).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(c)
                                                                                                                                Return c = "NF" Or c = "RE" Or c = "OU"
                                                                                                                            End Function).WithMessage("Para notas do tipo 0 - municipais, a espécie deve ser NF - Nota fiscal, RE - Recibo ou OU - Outros documentos.")
                                                          End Sub)
            ' NotEmpty rejects the default Date value, so an unset DataEmissao gets the
            ' "obrigatória" message.
            RuleFor(Function(x) x.DataEmissao).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("A data de emissão é obrigatória.").NotNull().WithMessage("A data de emissão não pode ser nula.")
            RuleFor(Function(x) x.DataEntrada).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("A data de entrada é obrigatória.").NotNull().WithMessage("A data de entrada não pode ser nula.")
            ' With the flag True, DataEmissao has no upper bound. With it False, the limit is the
            ' start of tomorrow on the server's local clock.
            [When](Function(x) x.DataDeEmissaoMaiorQueCadastro = False, Sub()
                                                                          RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(c)
                                                                                                                                    ' The comparison reads Date.Today each time the
                                                                                                                                    ' validator runs. The date in the message is fixed
                                                                                                                                    ' when the validator is built, so a reused instance
                                                                                                                                    ' can show a different day. A value with any time
                                                                                                                                    ' on today's date passes.
                                                                                                                                    Return c.DataEmissao < Date.Today.AddDays(1)
                                                                                                                                End Function).
                                                                    WithMessage("A data de emissão não pode ser maior que a data de cadastro [" & Now.Date.ToShortDateString & "]. Habilite a opção 'DataDeEmissaoMaiorQueCadastro' ou altere a data de emissão para prosseguir.")
                                                                      End Sub)
            ' Works like the DataEmissao check, with the DataDeEntradaMaiorQueCadastro flag: a
            ' DataEntrada at or after the start of tomorrow on the local clock fails, and the
            ' message date is read once when the instance is built.
            [When](Function(x) x.DataDeEntradaMaiorQueCadastro = False, Sub()
                                                                          RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(c)
                                                                                                                                    Return c.DataEntrada < Date.Today.AddDays(1)
                                                                                                                                End Function).
                                                                    WithMessage("A data de entrada não pode ser maior que a data de cadastro [" & Now.Date.ToShortDateString & "]. Habilite a opção 'DataDeEntradaMaiorQueCadastro' ou altere a data de entrada para prosseguir.")
                                                                      End Sub)
            ' ModeloNF is optional like Parcela. Only a present value is checked, and it must be
            ' at least 1.
            [When](Function(x) Not IsNothing(x.ModeloNF), Sub()
                                                            RuleFor(Function(c) c.ModeloNF).Cascade(CascadeMode.StopOnFirstFailure).InclusiveBetween(1, Int32.MaxValue).WithMessage($"O modelo da nota fiscal deve estar no intervalo entre 1 e {Int32.MaxValue}")
                                                        End Sub)

        End Sub
    End Class
End Namespace
