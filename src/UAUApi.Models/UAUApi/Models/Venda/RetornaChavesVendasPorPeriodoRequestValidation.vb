' Validates statusVenda as a comma-separated list of status codes. The value passes when it is
' null or empty, or when every trimmed item is 0, 1, 3, 4 or 5. StatusVendaValido returns False at
' the first item that does not match.
Imports FluentValidation

Namespace UAUApi.Models.Venda
    Public Class RetornaChavesVendasPorPeriodoRequestValidation
        Inherits AbstractValidator(Of RetornaChavesVendasPorPeriodoRequest)

        Public Sub New()
            RuleFor(Function(x) x.statusVenda).Must(AddressOf StatusVendaValido).WithMessage("O valor do statusVenda é inválido. Os valores permitidos são: 0, 1, 3, 4, 5 ou nulo.")

        End Sub

        Private Function StatusVendaValido(statusVenda As String) As Boolean
            If String.IsNullOrEmpty(statusVenda) Then
                Return True ' O campo é válido se estiver vazio ou nulo.
            End If

            ' certifica de que cada valor é um dos permitidos.
            Dim valoresPermitidos() = {"0", "1", "3", "4", "5", Nothing}
            ' For example, "1, 3" splits into "1" and " 3", which both match after Trim. "1,,3"
            ' produces an empty item that matches no allowed code, and "2" also fails.
            Dim statusSeparado() = statusVenda.Split(","c)

            For Each status In statusSeparado
                If Not valoresPermitidos.Contains(status.Trim()) Then
                    Return False
                End If
            Next

            Return True
        End Function
    End Class
End Namespace
