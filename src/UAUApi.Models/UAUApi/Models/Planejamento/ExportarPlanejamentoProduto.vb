' Plain data holder for Empresa, Obra, Contrato and Produto, with no validator attribute attached.
Namespace UAUApi.Models.Planejamento
    Public Class ExportarPlanejamentoProduto
        Public Property Empresa As Short
        Public Property Obra As String
        Public Property Contrato As Short
        Public Property Produto As Short
    End Class
End Namespace
