' Plain data holders for card payments: the products on display, the products attached to an
' order, a paged payment result, terminals and sellers. The classes hold values only and do not
' call one another, except that ResultadoPagamento holds an array of IntencaoVenda.
Namespace DTOs.Cartao
Public Class Produtos
    Public Property ItemProdutoId() As Integer
    Public Property Id() As Integer
    Public Property Nome() As String
    Public Property Descricao() As String
    Public Property NomeExibe() As String
    Public Property Quantidade() As Integer
    Public Property Valor() As String
    Public Property ValorFormat() As String
    Public Property FotoThumbnail() As String
End Class


''' <summary>
''' Only this class carries data-contract attributes, so a DataContractSerializer writes exactly the
''' three members marked below.
''' </summary>
<System.Runtime.Serialization.DataContractAttribute()>
Public Class ProdutosPedido

    ''' <summary>
    ''' Valor arrives as text and is converted to Double on assignment, so it must parse as a number
    ''' under the current culture or the constructor throws.
    ''' </summary>
    Public Sub New(ByVal Id As String, Valor As String, Quantidade As String)
        Me.Id = Id
        Me.Valor = Valor
        Me.Quantidade = Quantidade
    End Sub

    <System.Runtime.Serialization.DataMemberAttribute()>
    Public Property Id() As String

    <System.Runtime.Serialization.DataMemberAttribute()>
    Public Property Valor() As Double

    <System.Runtime.Serialization.DataMemberAttribute()>
    Public Property Quantidade() As String

End Class

Public Class ResultadoPagamento
    Public Property Data() As String
    Public Property IntencoesVendas() As IntencaoVenda()
    Public Property Draw() As String
    Public Property RecordsTotal() As Object
    Public Property RecordsFiltered() As Object
End Class
Public Class Terminal
    Public Property Id() As Integer
    Public Property Nome() As String
End Class
Public Class Vendedor
    Public Property Id() As Integer
    Public Property NomeRazaoSocial() As String
    Public Property SobrenomeNomeFantasia() As String
    Public Property FotoThumbnail() As String
    Public Property Parceiro
End Class
End Namespace
