' Filters for supplier evaluation processes: company, cod_obra, supplier, and a date range whose
' bounds are plain strings.
Namespace UAUApi.Models.AvaliacaoFornecedor
Public Class ConsultarProcessosAvalFornecedorRequest
    Public Property cod_empresa As Long
    Public Property cod_obra As String
    Public Property cod_fornecedor As Integer
    Public Property data_inicial As String
    Public Property data_final As String
End Class
End Namespace
