''' <summary>
''' Tratamento de escolha de fornecedor
''' </summary>
Public Class ItemFornecedor

    ''' <summary>
    ''' Código do Insumo
    ''' </summary>
    Public CodigoInsumo As String
    ''' <summary>
    ''' Código do Fornecedor
    ''' </summary>
    Public CodigoFornecedor As String
    ''' <summary>
    ''' Quantidade a Comprar
    ''' </summary>
    Public Quantidade As Double
    ''' <summary>
    ''' Preço para a quantidade acima
    ''' </summary>
    Public Preco As Double
    ''' <summary>
    ''' Preço Total
    ''' </summary>
    Public Total As Double
    ''' <summary>
    ''' Preço do Frete
    ''' </summary>
    Public Frete As Double
    ''' <summary>
    ''' Preço original (sem ajustes)
    ''' </summary>
    Public PrecoOriginal As Double
End Class

''' <summary>
''' Per-supplier entry count and freight. With no access modifier it is Friend, so only this
''' assembly can use it.
''' </summary>
Class EntradaFornecedor

    ''' <summary>
    ''' Number of entries for the supplier; zero until set.
    ''' </summary>
    Public Count As Integer

    ''' <summary>
    ''' Freight for the supplier; zero until set.
    ''' </summary>
    Public Frete As Double

End Class
