' Flat record of one quoted item row: company, site, quotation, item and supplier identifiers with
' their descriptions, plus quantity, prices, tax rates, totals and budgeted price.
Imports System.Runtime.InteropServices

Namespace IntegracaoMobileAPI.Cotacao.DTOs
<ComVisible(False)>
Public Class ItemCotacaoDTO
    Public Property Empresa As Short
    Public Property DescricaoEmpresa As String
    Public Property Obra As String
    Public Property DescricaoObra As String
    Public Property Cotacao As Integer
    Public Property DescricaoCotacao As String
    Public Property Item As String
    Public Property DescricaoItem As String
    Public Property Quantidade As Double
    Public Property Preco As Double
    Public Property PrecoSemIPI As Double
    Public Property Total As Double
    Public Property Marca As String
    Public Property Fornecedor As Integer
    Public Property NomeFornecedor As String
    Public Property CNPJ As String
    Public Property CidadeObra As String
    Public Property CidadeFornecedor As String
    Public Property IPI As Double
    Public Property ICMS As Double
    Public Property ValorDiferencaAliquota As Double
    ''' <summary>
    ''' Nothing here links TotalSemIPI to PrecoSemIPI and Quantidade, so whoever fills the object
    ''' must keep them consistent.
    ''' </summary>
    Public Property TotalSemIPI As Double
    Public Property UnidadeItem As String
    Public Property PrecoOrcado As Double
End Class
End Namespace
