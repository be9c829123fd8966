' Describes a sales export request with a date range, a statusEscrituracao flag, sale keys made of
' Empresa, Obra and Venda, and a nullable flag where Nothing means the value was not given.
Namespace UAUApi.Models.Venda
    Public Class ExportaVendas
        Public Property dataInicio As Date
        Public Property dataFim As Date
        Public Property statusEscrituracao As Boolean
        Public Property listaVendas As New List(Of ChavesVendas)
        Public Class ChavesVendas
            Public Empresa As Short
            Public Obra As String
            Public Venda As Integer
        End Class
        Public Property InformarNovaVendaCessao As Boolean?
    End Class
End Namespace
