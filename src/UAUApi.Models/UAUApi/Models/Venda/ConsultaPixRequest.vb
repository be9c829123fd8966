' Carries the TxId of a Pix charge to look up, and its validator requires only that TxId is
' neither Nothing nor empty.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Venda

    <Validator(GetType(ConsultaPixRequestValidation))>
    Public Class ConsultaPixRequest

        <Required>
        Public Property TxId As String

    End Class

    Public Class ConsultaPixRequestValidation
        Inherits AbstractValidator(Of ConsultaPixRequest)

        ''' <summary>
        ''' Builds a one-entry dictionary on each call, so it returns True only for code 341.
        ''' </summary>
        Public Shared Function ValidarInstituicaoBancaria(ByVal codigo As Integer) As Boolean
            Dim Bancos As New Dictionary(Of Integer, String) From {
                {341, "Banco Itaú"}
            }

            Return Bancos.ContainsKey(codigo)
        End Function

        Public Sub New()

            ' NotEmpty also rejects whitespace-only strings, so "   " fails with the second
            ' message.
            RuleFor(Function(x) x.TxId).Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().WithMessage("O TxId precisa ser informado.").
                NotEmpty().WithMessage("O TxId precisa não deve estar vazio.")

        End Sub
    End Class
End Namespace
