' Pairs an integer company with a string obra as the filter input.
Namespace UAUApi.Models.Fvs
    Public Class ConsultarParaComboServicoPorEmpObraRequest
        Public Property empresa As Integer
        Public Property obra As String
    End Class
End Namespace
