' Request holder with supplier, company and Obra values and no validation.
Namespace UAUApi.Models.DashboardMobile
    Public Class DashboardInfoRequest
        Property Fornecedor As Integer
        Property Empresa As Integer
        Property Obra As String
    End Class

End Namespace
