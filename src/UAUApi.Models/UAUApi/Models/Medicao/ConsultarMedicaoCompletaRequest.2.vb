' Declares the request fields for a full measurement lookup and a FluentValidation validator for
' them. The validator's constructor registers each rule inside a When block, so a rule runs only
' when its predicate holds for the request being validated. The contract code may stay zero only
' when a CNPJ/CPF or a complete date range is supplied. Any CNPJ/CPF given must match a numeric
' pattern and have 11 to 14 characters, and the two dates must come together and in order. The
' rules are independent, so one request can collect several messages.
Imports FluentValidation

Namespace UAUApi.Models.Medicao
    Partial Public Class ConsultarMedicaoCompletaRequest
        Public Property Empresa As Short
        Public Property Contrato As Integer

        Public Property CNPJContratado As String

        Public Property CNPJFornecedor As String

        ''' <summary>
        ''' Both dates are nullable. Nothing means the period filter is absent, and the validator
        ''' requires either both dates or neither.
        ''' </summary>
        Public Property DataInicial As Date?

        Public Property DataFinal As Date?

    End Class

    Public Class ConsultarMedicaoCompletaRequestValidation
        Inherits AbstractValidator(Of ConsultarMedicaoCompletaRequest)

        Public Sub New()

            [When]( _
            Function(c As ConsultarMedicaoCompletaRequest)
                Return IsNothing(c.Empresa)
            End Function, _
            Function()
                Return RuleFor(Function(c As ConsultarMedicaoCompletaRequest) c.Empresa).NotEmpty.WithMessage("O código da empresa deve ser informado.")
            End Function)

            ' Rejects zero and negative company codes. For example, Empresa = 0 or -3 fails with
            ' the message below, and 1 passes.
            [When]( _
            Function(c As ConsultarMedicaoCompletaRequest)
                Return Not IsNothing(c.Empresa)
            End Function, _
            Function()
                ' ADV-5287 Adição da regra para não aceitar empresa zerada.
                Return RuleFor(Function(c As ConsultarMedicaoCompletaRequest) c.Empresa).GreaterThan(0S).WithMessage("O código da empresa deve ser numérico e maior que zero.")
            End Function)

            ' A zero contract normally fails NotEmpty, because zero is the default Integer. The
            ' Unless clause lifts that requirement for requests that filter another way.
            [When]( _
            Function(c As ConsultarMedicaoCompletaRequest)
                Return c.Contrato = 0
            End Function, _
            Function()
                Return RuleFor(Function(c As ConsultarMedicaoCompletaRequest) c.Contrato).NotEmpty.WithMessage("O código do contrato deve ser informado, a menos que sejam informados " & _
                                                "o CNPJ do contratado/fornecedor ou o período de início do primeiro acompanhamento + período final do último acompanhamento " & _
                                                "das medições").Unless( _
                    Function(w As ConsultarMedicaoCompletaRequest)
                        ' The exemption holds when at least one CNPJ is a non-empty string or when
                        ' both dates are set. With Contrato = 0 and only DataInicial filled, the
                        ' contract error is reported, and the date-pairing rule below also reports
                        ' an error.
                        Return (Not String.IsNullOrEmpty(w.CNPJContratado) OrElse Not String.IsNullOrEmpty(w.CNPJFornecedor)) Or (Not IsNothing(w.DataInicial) AndAlso Not IsNothing(w.DataFinal))
                    End Function)
            End Function)

            ' The check runs for any non-Nothing value, including an empty string. An empty string
            ' does not satisfy the contract exemption above, yet it is still validated here.
            [When]( _
            Function(c As ConsultarMedicaoCompletaRequest)
                Return Not IsNothing(c.CNPJContratado)
                End Function, _
                Function()
                    Return RuleFor(Function(c As ConsultarMedicaoCompletaRequest) c.CNPJContratado).Matches(RegrasValidacao.Padroes.NUMERICO_MAIOR_QUE_ZERO).WithMessage("O CNPJ/CPF deve ser numérico e maior que zero.")
                End Function)

            ' The 11-character minimum accepts an individual's CPF as well as a CNPJ. Example: ""
            ' or a 5-character value fails this rule, and that message is added to any pattern
            ' failure.
            [When]( _
            Function(c As ConsultarMedicaoCompletaRequest)
                Return Not IsNothing(c.CNPJContratado)
                End Function, _
                Function()
                    ' < ----- Chamada 35612 - Criação da nova pesquisa da aba Supervisão de Contratos no UAU Web  ----- >
                    ' < Log: [25/04/2022] A validação passa de 14 para 11 caracteres permitindo assim uma pesquisa de CPF.>
                    Return RuleFor(Function(c As ConsultarMedicaoCompletaRequest) c.CNPJContratado).Cascade(FluentValidation.CascadeMode.StopOnFirstFailure).MinimumLength(11).WithMessage("CNPJ/CPF informado não correponde a um número válido. Ele deve possuir de 11 a 14 caracteres.")
                End Function)

            ' The maximum length is a separate rule from the minimum, so each length limit reports
            ' its own message. For example, a 15-character value fails only this one.
            [When]( _
            Function(c As ConsultarMedicaoCompletaRequest)
                Return Not IsNothing(c.CNPJContratado)
                End Function, _
                Function()
                    Return RuleFor(Function(c As ConsultarMedicaoCompletaRequest) c.CNPJContratado).Cascade(FluentValidation.CascadeMode.StopOnFirstFailure).MaximumLength(14).WithMessage("O CNPJ/CPF deve possuir no mínimo 11 e no máximo 14 caracteres.")
                End Function)

            ' The supplier CNPJ/CPF gets the same three independent checks as the contractor's:
            ' the numeric pattern here, then the 11-character minimum and the 14-character
            ' maximum.
            [When]( _
            Function(c As ConsultarMedicaoCompletaRequest)
                Return Not IsNothing(c.CNPJFornecedor)
                End Function, _
                Function()
                    Return RuleFor(Function(c As ConsultarMedicaoCompletaRequest) c.CNPJFornecedor).Matches(RegrasValidacao.Padroes.NUMERICO_MAIOR_QUE_ZERO).WithMessage("O CNPJ/CPF deve ser numérico e maior que zero.")
                End Function)

            [When]( _
            Function(c As ConsultarMedicaoCompletaRequest)
                Return Not IsNothing(c.CNPJFornecedor)
                End Function, _
                Function()
                    ' < ----- Chamada 35612 - Criação da nova pesquisa da aba Supervisão de Contratos no UAU Web  ----- >
                    ' < Log: [23/04/2022] A validação passa de 14 para 11 caracteres permitindo assim uma pesquisa de CPF.>
                    Return RuleFor(Function(c As ConsultarMedicaoCompletaRequest) c.CNPJFornecedor).Cascade(FluentValidation.CascadeMode.StopOnFirstFailure).MinimumLength(11).WithMessage("CNPJ/CPF informado não correponde a um número válido. Ele deve possuir de 11 a 14 caracteres.")
                End Function)

            [When]( _
            Function(c As ConsultarMedicaoCompletaRequest)
                    Return Not IsNothing(c.CNPJFornecedor)
                End Function, _
                Function()
                    Return RuleFor(Function(c As ConsultarMedicaoCompletaRequest) c.CNPJFornecedor).Cascade(FluentValidation.CascadeMode.StopOnFirstFailure).MaximumLength(14).WithMessage("O CNPJ/CPF deve possuir no mínimo 11 e no máximo 14 caracteres.")
                End Function)

            ' These two rules make the dates a pair. Filling only one of them fails the rule on
            ' the other one, with a message naming the field that is filled.
            [When]( _
            Function(c As ConsultarMedicaoCompletaRequest)
                Return Not IsNothing(c.DataInicial)
            End Function, _
            Function()
                Return RuleFor(Function(c As ConsultarMedicaoCompletaRequest) c.DataFinal).NotEmpty.WithMessage("A data final deve ser informada, pois a data inicial está preenchida.")
            End Function)

            [When]( _
            Function(c As ConsultarMedicaoCompletaRequest)
                Return Not IsNothing(c.DataFinal)
            End Function, _
            Function()
                Return RuleFor(Function(c As ConsultarMedicaoCompletaRequest) c.DataInicial).NotEmpty.WithMessage("A data inicial deve ser informada, pois a data final está preenchida.")
            End Function)

            ' This runs only when both dates exist, so the conversions below never see Nothing.
            [When]( _
            Function(c As ConsultarMedicaoCompletaRequest)
                Return Not IsNothing(c.DataInicial) And Not IsNothing(c.DataFinal)
            End Function, _
            Function()
                ' Each date is turned into text and parsed back under the current culture before
                ' comparison. Equal dates pass because the comparison is inclusive.
                Return RuleFor(Function(c As ConsultarMedicaoCompletaRequest) DateTime.Parse(CStr(CType(c.DataInicial, Date)))).LessThanOrEqualTo(Function(a As ConsultarMedicaoCompletaRequest) DateTime.Parse(CStr(CType(a.DataFinal, Date)))).WithMessage("A data de início não deve ser maior que a data final.")
            End Function)

            ' This mirrors the rule above from the final date's side. A reversed range, such as a
            ' start of 10 May and an end of 1 May, therefore yields both ordering messages.
            [When]( _
            Function(c As ConsultarMedicaoCompletaRequest)
                Return Not IsNothing(c.DataInicial) And Not IsNothing(c.DataFinal)
            End Function, _
                Function()
                    Return RuleFor(Function(c As ConsultarMedicaoCompletaRequest) DateTime.Parse(CStr(CType(c.DataFinal, Date)))).GreaterThanOrEqualTo(Function(a As ConsultarMedicaoCompletaRequest) DateTime.Parse(CStr(CType(a.DataInicial, Date)))).WithMessage("A data final não deve ser menor que a data de início.")
                End Function)


        End Sub
    End Class
End Namespace
