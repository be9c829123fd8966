' Carries one input item for the mobile API, with its price held as text. Each item also has its
' own TotalPage, separate from the one on InsumosGeraisResponse.
Namespace IntegracaoMobileAPI.CaixaDeObra.Model
    <Runtime.InteropServices.ComVisible(False)>
    Public Class InsumosGeraisModel
        Public Property Codigo As String
        Public Property Descricao As String
        Public Property CodigoCategoria As String
        Public Property Categoria As String
        Public Property Preco As String
        Public Property Unidade As String
        Public Property CAP As String
        Public Property DescCAP As String
        Public Property TotalPage As Integer
    End Class
End Namespace
