' Validates a sale-intermediation request with FluentValidation. Three field rules reject a
' missing date, sale or client list, and a rule on the whole object requires the holders' shares
' to total 100. The object rule lets a null list through, so a null list yields only the field
' message.
Imports FluentValidation

Namespace UAUApi.Models.Venda.Intermediacao
    Public Class IntermediacaoVendaRequestValidation
        Inherits AbstractValidator(Of IntermediacaoVendaRequest)

        Public Sub New()
            RuleFor(Function(i) i.DataVenda).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("A data da venda não pode estar vazia.").NotNull().WithMessage("A data da venda não pode ser nula.")
            RuleFor(Function(i) i.VendaIntermediacao).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("A venda de intermediação não pode estar vazia.").NotNull().WithMessage("A venda de intermediação não pode ser nula.")
            ' NotEmpty also rejects a list with no entries. Such a list then fails the share rule
            ' too, since its sum is 0, so both messages come back.
            RuleFor(Function(i) i.Clientes).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("A lista de clientes não pode estar vazia.").NotNull().WithMessage("A lista de clientes não pode ser nula.")

            ' Runs on the whole request. A null Clientes passes here because the rule above
            ' already reports it.
            RuleFor(Function(i) i).Cascade(CascadeMode.StopOnFirstFailure).Must(
                Function(i)
                    If i.Clientes Is Nothing Then
                        Return True
                    End If
                    ' Only clients with TipoCliente 0 count, and their shares must total exactly
                    ' 100: 60 + 40 passes, 60 + 30 fails.
                    Return Convert.ToDouble(i.Clientes.Where(Function(c) c.TipoCliente = 0).Sum(Function(c) c.PercentualTitular)) = 100
                End Function).WithMessage("O percentual do(s) titular(es) da(s) venda(s) somados deve ser de 100%.")
        End Sub

    End Class
End Namespace
