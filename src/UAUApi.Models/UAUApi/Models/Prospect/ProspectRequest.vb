' FluentValidation validators check three prospect requests before they are used: a
' single-prospect lookup, a list query, and a change of responsible person. Each rule uses
' CascadeMode.Stop, so only the first failing check of a chain reports its message. The list
' validator adds a rule over the whole object, because whether the prospect string must be a
' numeric list depends on the chosen option.
Imports FluentValidation

Namespace UAUApi.Models.Prospect
Public Class ConsultaProspectParametrosRequestValidation
    Inherits AbstractValidator(Of ConsultarProspectPorChaveRequest)

    Sub New()
        ' NotEmpty runs only after NotNull passes, so a null code yields just the first message.
        RuleFor(Function(x) x.codigoProspect).Cascade(CascadeMode.Stop) _
            .NotNull().WithMessage("O código do prospect não pode estar vazio.") _
            .NotEmpty().WithMessage("O código prospect deve ser maior que 0.")
    End Sub
End Class

Public Class ConsultarTodosProspectsRequestValidation
    Inherits AbstractValidator(Of ConsultarTodosProspectsRequest)

    Public Sub New()
        ' IsInEnum rejects a number that is not a defined member of EnumOpcaoConsTodosProsp.
        RuleFor(Function(x) x.enumOpcaoTodos).Cascade(CascadeMode.Stop) _
         .NotNull().WithMessage("A opção de consulta dos prospects não pode estar vazia.") _
         .IsInEnum().WithMessage("A opção de consulta dos prospects não é valida.").Must(Function(tipo) tipo.GetType.IsEnum).WithMessage("O campo opção de consulta dos prospects deve ser numérico.")

        ' The rule targets the whole request because the check needs both the option and the
        ' prospect string.
        RuleFor(Function(x) x).Cascade(CascadeMode.Stop) _
         .Must(Function(pros) ValidaListaProspect(pros.enumOpcaoTodos, pros.codigoProspect)).WithMessage("Os prospects são inválidos.")

    End Sub

    ''' <summary>
    ''' Returns False only when the string is present and the option is Restrito, Somente or
    ''' RespNaoRespProsp, and some comma-separated piece is not an integer. Examples: "1,2,3"
    ''' passes, "1,x" fails, and "1,,2" fails on its empty piece.
    ''' </summary>
    Private Function ValidaListaProspect(opcao As EnumOpcaoConsTodosProsp, prospect As String) As Boolean
        ' VB compares Nothing as equal to String.Empty, so a null list fails the first test, and
        ' the non-short-circuit And does not access the value. The literal "string" is also
        ' treated as no list.
        If prospect <> String.Empty And prospect <> "string" And Not IsNothing(prospect) Then
            If opcao = EnumOpcaoConsTodosProsp.Restrito Or opcao = EnumOpcaoConsTodosProsp.Somente Or opcao = EnumOpcaoConsTodosProsp.RespNaoRespProsp Then
                Dim vet As String = prospect
                Dim valores() As String = Strings.Split(vet, ",")
                For Each valor As String In valores
                    ' IsNumeric accepts values such as "1.5" or "3000000000", but TryParse rejects
                    ' them, so each piece must fit an Int32.
                    If Not IsNumeric(valor) Or Not Integer.TryParse(valor, Nothing) Then
                        Return False
                    End If
                Next
            End If
        End If
        ' All other options pass whatever the string holds.
        Return True
    End Function
End Class

Public Class AlterarResponsavelRequestValidation
    Inherits AbstractValidator(Of AlterarResponsavelProspect)
    Sub New()

        ' ToString inside Must runs only after NotNull has passed, because of the Stop cascade. So
        ' a null value never reaches that call.
        RuleFor(Function(x) x.novoResponsavel).Cascade(CascadeMode.Stop) _
            .NotNull().WithMessage("O novo responsável não pode estar vazio.") _
            .NotEmpty().WithMessage("O novo responsável não pode estar em branco.") _
            .Must(Function(numerico) Integer.TryParse(numerico.ToString, Nothing)).WithMessage("O novo responsável deve ser numérico.")

        ' Same chain as novoResponsavel: not null, not empty, then it must parse as an Int32.
        RuleFor(Function(x) x.numProspect).Cascade(CascadeMode.Stop) _
            .NotNull().WithMessage("O número do prospect não pode estar vazio.") _
            .NotEmpty().WithMessage("O número do prospect não pode estar em branco.") _
            .Must(Function(numerico) Integer.TryParse(numerico.ToString, Nothing)).WithMessage("O número do prospect deve ser numérico.")

        ' These codEmpresa rules run only when the value is set and not zero. Omitting it, or
        ' sending zero, skips them entirely.
        Me.When(Function(x) IsNothing(x.codEmpresa) = False And x.codEmpresa <> 0, Function()
                                                                                    Return _
                                              RuleFor(Function(x) x.codEmpresa) _
                                              .GreaterThan(0).WithMessage("O código da empresa deve ser maior que zero.") _
                                              .Must(Function(numerico) Integer.TryParse(numerico.ToString, Nothing)).WithMessage("O código da empresa deve ser numérico.")
                                                                                End Function)

    End Sub
End Class

End Namespace
