' Holds the filters for a prospect search and ties them to
' ConsultarProspectComFiltroRequestValidation through the Validator attribute, so
' FluentValidation's attribute lookup can find the validator. Both enum fields must be defined
' members. cpfCnpj is checked only when numeroOpcao is CPFProspect. codigoResponsavel is always
' required and must be numeric. The name, UF and phone fields only have length caps.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes
Namespace UAUApi.Models.Prospect
<Validator(GetType(ConsultarProspectComFiltroRequestValidation))>
Public Class ConsultarProspectComFiltroRequest
    Public Property numeroOpcao As EnumOpcaoConsProsp
    Public Property numeroVisao As EnumVisaoProsp
    Public Property prospectSemResponsavel As Boolean
    Public Property codigoResponsavel As String
    Public Property nomePessoa As String
    Public Property telefone As String
    Public Property cpfCnpj As String
    Public Property trataSemResponsavel As Boolean
    Public Property ufProsp As String
End Class

Public Class ConsultarProspectComFiltroRequestValidation : Inherits AbstractValidator(Of Global.UAUApi.Models.Prospect.ConsultarProspectComFiltroRequest)
    Public Sub New()

        ' IsInEnum rejects any value that is not a defined member of EnumOpcaoConsProsp.
        ' StopOnFirstFailure reports only the first failing check.
        Me.RuleFor(Function(c) c.numeroOpcao).
            Cascade(CascadeMode.StopOnFirstFailure).
            NotNull().WithMessage("O número da operação do prospect não pode estar vazio.").
            IsInEnum().WithMessage("O valor informado deve estar no intervalo de '0 a 3'")

        Me.RuleFor(Function(c) c.numeroVisao).
            Cascade(CascadeMode.StopOnFirstFailure).
            NotNull().WithMessage("O Status do prospect não pode estar vazio.").
            IsInEnum().WithMessage("O valor informado deve estar no intervalo de '0 a 2'")

        ' The trailing When gates this entire chain, so cpfCnpj is ignored for the other options.
        ' NotEmpty comes before Must so that a null value fails there and never reaches
        ' valor.ToString(). For example, "123.456.789-09" has 14 characters and passes the length
        ' check, but its punctuation fails the regex.
        Me.RuleFor(Function(c) c.cpfCnpj).
            Cascade(CascadeMode.StopOnFirstFailure).
            MaximumLength(14).WithMessage("O campo de CPF/CNPJ do prospect deve possuir no máximo 14 caracteres.").
            NotEmpty().WithMessage("O número do CPF/CNPJ deve ser informado quando a opção for '3'.").
            Must(Function(valor) System.Text.RegularExpressions.Regex.IsMatch(valor.ToString(), "^[a-zA-Z0-9]+$")).WithMessage("O CPF/CNPJ deve conter apenas caracteres alfanuméricos.").
            When(Function(z) z.numeroOpcao = EnumOpcaoConsProsp.CPFProspect)

        Me.RuleFor(Function(c) c.ufProsp).
              Cascade(CascadeMode.StopOnFirstFailure).
              MaximumLength(5).WithMessage("A UF deve possuir no máximo 5 caracteres.")

        Me.RuleFor(Function(c) c.nomePessoa).
              MaximumLength(150).WithMessage("O nome do prospect deve possuir no máximo 150 caracteres.")

        ' This rule has no When, so it applies even when prospectSemResponsavel is set.
        ' Integer.TryParse fails for "12a" and for digit strings beyond Int32 range.
        Me.RuleFor(Function(c) c.codigoResponsavel).
            Cascade(CascadeMode.StopOnFirstFailure).
            NotEmpty().WithMessage("O campo código do responsável não pode estar vazio.").
            Must(Function(numerico) Integer.TryParse(numerico.ToString(), 0)).WithMessage("O código do responsável deve ser numérico.")

        ' MaximumLength lets a null phone through.
        Me.RuleFor(Function(c) c.telefone).
            Cascade(CascadeMode.StopOnFirstFailure).
      MaximumLength(9).WithMessage("O número do prospect deve conter no máximo 9 caracteres.")
    End Sub
End Class
End Namespace
