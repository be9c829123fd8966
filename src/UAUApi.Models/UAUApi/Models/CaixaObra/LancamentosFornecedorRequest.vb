Namespace UAUApi.Models.CaixaObra
''' <summary>
''' Has the same Empresa, Obra, CodigoPessoa and EmpresasObras filters as DashboardRequest and
''' ExtratoCaixaObraRequest, but no month or period fields.
''' </summary>
Public Class LancamentosFornecedorRequest
    Public Property Empresa As Integer
    Public Property Obra As String
    Public Property CodigoPessoa As Integer
    Public Property EmpresasObras As String
End Class
End Namespace
