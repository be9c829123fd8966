' Mixes Integer, String and Boolean filters; if never set, Empresa, CodigoPessoa and Meses read 0
' and LimitarMesAtual reads False.
Namespace UAUApi.Models.CaixaObra
Public Class DashboardRequest
    Public Property Empresa As Integer
    Public Property Obra As String
    Public Property CodigoPessoa As Integer
    Public Property Meses As Integer
    Public Property EmpresasObras As String
    Public Property LimitarMesAtual As Boolean
End Class
End Namespace
