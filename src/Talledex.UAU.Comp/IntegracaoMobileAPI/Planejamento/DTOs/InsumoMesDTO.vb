' Plain data holder with no logic: settable properties combining identifying keys, a reference
' month, quantity and price figures, and descriptive text columns.
Namespace IntegracaoMobileAPI.Planejamento.DTOs
    Public Class InsumoMesDTO
        Public Property Item As String
        Public Property Produto As Integer
        Public Property Contrato As Integer
        Public Property Servico As String
        Public Property Insumo As String
        Public Property MesReferencia As Date
        Public Property Quantidade As Double
        Public Property Preco As Double
        Public Property TotalPage As Integer
        Public Property Descricao As String
        Public Property Unidade As String
        Public Property DescricaoServico As String
        Public Property CategoriaInsumo As String
        Public Property DescricaoCategoria As String
        Public Property NumeroItemContrato As Integer
        Public Property DescricaoProduto As String
        Public Property Tipo As Integer
        ''' <summary>
        ''' Total and Saldo are stored values and are not derived from Quantidade and Preco inside
        ''' this class, so any relation between them is set by whatever fills the object.
        ''' </summary>
        Public Property Total As Double
        Public Property CodigoInsumoVinculado As String
        Public Property DescrInsumoVinculado As String
        Public Property Saldo As Double
    End Class
End Namespace
