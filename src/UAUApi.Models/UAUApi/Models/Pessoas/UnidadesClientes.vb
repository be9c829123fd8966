' Plain data row pairing company, obra and product codes with their descriptions, along with a
' sale number and an identifier string. It has no behavior.
Namespace UAUApi.Models.Pessoas
Public Class UnidadesClientes

    Public Property Empresa As Long

    Public Property DescricaoEmpresa As String

    Public Property Obra As String

    Public Property DescricaoObra As String

    Public Property Venda As Integer

    Public Property Produto As Integer

    Public Property DescricaoProduto As String

    Public Property Identificador As String

End Class
End Namespace
