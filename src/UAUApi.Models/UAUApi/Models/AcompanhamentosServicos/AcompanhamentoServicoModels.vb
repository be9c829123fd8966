' Declares FluentValidation validators for a contract service-progress record and for three
' request types: two queries keyed by company and service, and a deletion request carrying a user
' and an external integration code. Each validator's constructor registers its rules once. Calling
' Validate on an instance then checks every rule and collects all failing messages rather than
' stopping at the first. Most text rules are wrapped in When conditions, so a length limit only
' runs when the field is present. Numeric codes must be positive.
Imports FluentValidation

Namespace UAUApi.Models.AcompanhamentosServicos
    #If False Then ' repeat of Avanco; the copy in AcompanhamentoServicoDTO.vb is built
    Public Class Avanco
        Public Property codAec As Integer
        Public Property empresa As Short
        Public Property contrato As Integer
        Public Property item_contrato As Integer
        Public Property servico As String
        Public Property codigo_estrutura As String
        Public Property sequencia As String
        Public Property tipo_medicao As String
        Public Property unid_medicao As String
        Public Property qtd_medicao As Double
        Public Property planejado_proposto As String
        Public Property tipo_lancamento As String
    End Class
    #End If

    ''' <summary>
    ''' Checks a progress entry. Both codes must be positive, the three text codes have upper
    ''' lengths of 10, 30 and 20 characters, and a filled structure code requires a sequence.
    ''' </summary>
    Public Class AvancoValidator
        Inherits AbstractValidator(Of Avanco)

        Public Sub New()
            ' Zero or a negative item number fails; for example item_contrato = 0 produces the
            ' message below.
            RuleFor(Function(x) x.item_contrato).
                GreaterThan(0).
                WithMessage("O código do item do contrato deve ser maior que 0.")

            ' A null or empty servico skips the length check entirely, so only a value of 11 or
            ' more characters fails.
            [When](Function(x) Not String.IsNullOrEmpty(x.servico), Sub()
                                                                      RuleFor(Function(x) x.servico).
                                                                                    MaximumLength(10).
                                                                                    WithMessage("O código do serviço deve ter no máximo 10 caracteres.")
                                                                  End Sub)

            ' The structure and sequence limits follow the same pattern: a 31-character structure
            ' code or a 21-character sequence fails, while empty ones pass.
            [When](Function(x) Not String.IsNullOrEmpty(x.codigo_estrutura), Sub()
                                                                               RuleFor(Function(x) x.codigo_estrutura).
                                                                                    MaximumLength(30).
                                                                                    WithMessage("O código da estrutura deve ter no máximo 30 caracteres.")
                                                                           End Sub)

            [When](Function(x) Not String.IsNullOrEmpty(x.sequencia), Sub()
                                                                        RuleFor(Function(x) x.sequencia).
                                                                               MaximumLength(20).
                                                                               WithMessage("A sequência deve ter no máximo 20 caracteres.")
                                                                    End Sub)

            ' Cross-field rule: once codigo_estrutura is filled, sequencia must be non-empty. A
            ' filled structure code with a null or blank sequence yields this message, and a
            ' filled sequence must also satisfy the 20-character rule above.
            [When](Function(x) Not IsNothing(x.codigo_estrutura) AndAlso Not String.IsNullOrEmpty(x.codigo_estrutura), Sub()
                                                                                                                          RuleFor(Function(c) c.sequencia).
                                                                                                                                      NotEmpty().
                                                                                                                                      WithMessage("O código da sequência deve ser preenchido, uma vez que o código da estrutura foi informado.")
                                                                                                                      End Sub)

            ' codAec is checked independently of the rules above, and failures from all of them
            ' are reported together.
            RuleFor(Function(x) x.codAec).
                GreaterThan(0).
                WithMessage("O código do acompanhamento de execução de contrato deve ser maior que 0.")
        End Sub
    End Class

    #If False Then ' repeat of ConsultarAcompExecContratoPorContratoEServicoRequest; the copy in AcompanhamentoServicoDTO.vb is built
    Public Class ConsultarAcompExecContratoPorContratoEServicoRequest
        Public Property Empresa As Short
        Public Property Contrato As Integer
        Public Property Servico As String
    End Class
    #End If

    ''' <summary>
    ''' Validates the query by company, contract and service; each When skips a field that is
    ''' Nothing, so only present values are checked.
    ''' </summary>
    Public Class ConsultarAcompExecContratoPorContratoEServicoRequestValidation
        Inherits AbstractValidator(Of ConsultarAcompExecContratoPorContratoEServicoRequest)

        Public Sub New()
            ' Zero is treated as not informed, so Empresa = 0 fails with the 'must be informed'
            ' message. CShort(0) keeps the compared value the same Short type as the property,
            ' which GreaterThan needs to match.
            [When](Function(c) Not IsNothing(c.Empresa), Sub()
                                                           RuleFor(Function(c) c.Empresa).
                                                                            GreaterThan(CShort(0)).
                                                                            WithMessage("O código da empresa deve ser informado.")
                                                       End Sub)

            ' Contrato follows the same rule, so a contract of 0 or less is rejected.
            [When](Function(c) Not IsNothing(c.Contrato), Sub()
                                                            RuleFor(Function(c) c.Contrato).
                                                                            GreaterThan(0).
                                                                            WithMessage("O código do contrato deve ser informado.")
                                                        End Sub)

            ' Only a null Servico is skipped; an empty string reaches the check and passes, since
            ' its length 0 is within the 10-character limit.
            [When](Function(c) Not IsNothing(c.Servico), Sub()
                                                           RuleFor(Function(c) c.Servico).
                                                                            MaximumLength(10).
                                                                            WithMessage("O código de serviço deve ter no máximo 10 caracteres.")
                                                       End Sub)
        End Sub
    End Class

    #If False Then ' repeat of ConsultarAcompExecContratoPorServicoRequest; the copy in AcompanhamentoServicoDTO.vb is built
    Public Class ConsultarAcompExecContratoPorServicoRequest
        Public Property Empresa As Short

        Public Property Servico As String
    End Class
    #End If

    ''' <summary>
    ''' Applies the same company and service rules as the contract-and-service query, with no
    ''' contract field to check.
    ''' </summary>
    Public Class ConsultarAcompExecContratoPorServicoRequestValidation
        Inherits AbstractValidator(Of ConsultarAcompExecContratoPorServicoRequest)

        Public Sub New()
            [When](Function(c) Not IsNothing(c.Empresa), Sub()
                                                           RuleFor(Function(c) c.Empresa).
                                                                            GreaterThan(CShort(0)).
                                                                            WithMessage("O código da empresa deve ser informado.")
                                                       End Sub)

            [When](Function(c) Not IsNothing(c.Servico), Sub()
                                                           RuleFor(Function(c) c.Servico).
                                                                            MaximumLength(10).
                                                                            WithMessage("O código de serviço deve ter no máximo 10 caracteres.")
                                                       End Sub)
        End Sub
    End Class

    #If False Then ' repeat of ExcluirAcompanhamentoServicoPLRequest; the copy in ExcluirAcompanhamentoServicoPLRequest.vb is built
    Public Class ExcluirAcompanhamentoServicoPLRequest
        Property usuario As String
        Property codExternoIntegracao As String
    End Class
    #End If

    ''' <summary>
    ''' The two usuario blocks split on Nothing, so exactly one of them runs per request.
    ''' </summary>
    Public Class ExcluirAcompanhamentoServicoPLRequestValidation
        Inherits AbstractValidator(Of ExcluirAcompanhamentoServicoPLRequest)

        Public Sub New()
            ' When usuario is Nothing, NotEmpty always fails, turning a missing user into the
            ' 'must be informed' message.
            [When](Function(c) IsNothing(c.usuario), Sub()
                                                      RuleFor(Function(c) c.usuario).
                                                            NotEmpty().
                                                            WithMessage("O usuário deve ser informado.")
                                                  End Sub)

            ' A non-null usuario reaches only this length check; for example a 9-character user
            ' fails and an 8-character one passes.
            [When](Function(c) Not IsNothing(c.usuario), Sub()
                                                          RuleFor(Function(c) c.usuario).
                                                                MaximumLength(8).
                                                                WithMessage("O código do usuário deve ter no máximo 8 caracteres.")
                                                       End Sub)

            ' The external integration code is optional: Nothing skips it, and any supplied value
            ' up to 20 characters passes.
            [When](Function(c) Not IsNothing(c.codExternoIntegracao), Sub()
                                                                        RuleFor(Function(c) c.codExternoIntegracao).
                                                                                MaximumLength(20).
                                                                                WithMessage("O código externo de integração deve ter no máximo 20 caracteres.")
                                                                     End Sub)
        End Sub
    End Class
End Namespace
