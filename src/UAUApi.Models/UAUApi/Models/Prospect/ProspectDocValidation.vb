' FluentValidation rules for a ProspectDoc. registro may be at most 25 characters and codigoNacao
' at most 5. usuarioAlterou is required, tipoProspect must fall between 1 and 4, and UF and
' codigoNacao must be given together. Two conditional blocks add more rules: when tipoProspect is
' 3, dataValidade is required, and whenever dataValidade is present it must not fall before
' dataCadastro.
Imports FluentValidation

Namespace UAUApi.Models.Prospect
Public Class ProspectDocValidation
    Inherits AbstractValidator(Of ProspectDoc)

    Public Sub New()
        ' StopOnFirstFailure means a value that fails NotNull reports only that message and never
        ' reaches NotEmpty.
        RuleFor(Function(x) x.tipoProspect.ToString()).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O tipo documento do prospect não pode estar vazio.").NotEmpty().WithMessage("O tipo documento do prospect não pode estar em branco.")
        RuleFor(Function(x) x.registro).Cascade(CascadeMode.StopOnFirstFailure).MaximumLength(25).WithMessage("O Registro(número do documento) do prospect, deve ter no máximo 25 caracteres.")
        RuleFor(Function(x) x.tipoProspect).Cascade(CascadeMode.StopOnFirstFailure).InclusiveBetween(CByte(1), CByte(4)).WithMessage("O tipo de documento do prospect deve ser entre 1 e 4.")
        RuleFor(Function(x) x.codigoNacao).Cascade(CascadeMode.StopOnFirstFailure).MaximumLength(5).WithMessage("O código da nação deve possuir no máximo 5 caracteres.")
        RuleFor(Function(x) x.usuarioAlterou).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O usuário informado para gravação do documento do prospect não pode estar vazio.").NotEmpty().WithMessage("O usuário informado para gravação documento do prospect não pode estar em branco.")
        ' The selector returns the object itself only when exactly one of UF and codigoNacao is
        ' empty, so Null() fails in that case alone. Both empty or both filled yields Nothing and
        ' passes.
        RuleFor(Function(x) If(String.IsNullOrEmpty(x.UF) Xor String.IsNullOrEmpty(x.codigoNacao), x, Nothing)).Null().WithMessage("UF e CodigoNacao devem ser informados juntos.")

        ' Comparing against the text "3" matches a tipoProspect value of 3 in the 1 to 4 range.
        [When](Function(x) x.tipoProspect.ToString().Equals("3"), Sub()
                                                                    ApplyValidationCnh()
                                                                End Sub)

        [When](Function(x) Not (IsNothing(x.dataValidade)), Sub()
                                                              ApplyValidationVarible()
                                                          End Sub)
    End Sub

    Private Function ApplyValidationCnh() As IRuleBuilderOptions(Of ProspectDoc, ProspectDoc)
        Return RuleFor(Function(c) c).Must(Function(z) z.dataValidade.HasValue()).WithMessage("Data de validade do documento deve ser informada quando o tipo de documento é OC - Ordem de classe.")
    End Function

    Private Function ApplyValidationVarible() As IRuleBuilderOptions(Of ProspectDoc, ProspectDoc)
        ' The comparison yields Nothing when either date is missing, and If(..., True) turns that
        ' into a pass. For example, a dataCadastro on the 10th with a dataValidade on the 5th
        ' gives False, so the rule fails.
        Return RuleFor(Function(c) c).Must(Function(z) If(z.dataCadastro <= z.dataValidade, True)).WithMessage("A data de válidade não pode ser menor que a data de cadastro do documento do prospect.")
    End Function
End Class
End Namespace
