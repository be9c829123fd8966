Imports System.Runtime.InteropServices

Namespace IntegracaoMobileAPI.Cotacao.DTOs
''' <summary>
''' Total and TotalMeta are stored, not computed from Quantidade with Preco or PrecoMeta, so whoever
''' fills this object must keep them consistent. CodigoEmpresa is an Integer here, while Empresa is
''' a Short in ItemCotacaoDTO and AprovarSimulacaoDTO, so copying between them needs a narrowing
''' conversion.
''' </summary>
<ComVisible(False)>
Public Class ItemSimulacaoDTO
    ''' <summary>
    ''' Propriedade ItemSimulacaoDTO.
    ''' </summary>     
    Public Property Codigo As String

    ''' <summary>
    ''' Propriedade ItemSimulacaoDTO.
    ''' </summary>     
    Public Property Descricao As String

    ''' <summary>
    ''' Propriedade ItemSimulacaoDTO.
    ''' </summary>     
    Public Property Unidade As String

    ''' <summary>
    ''' Propriedade ItemSimulacaoDTO.
    ''' </summary>     
    Public Property Quantidade As Double

    ''' <summary>
    ''' Propriedade ItemSimulacaoDTO.
    ''' </summary>     
    Public Property Total As Double

    ''' <summary>
    ''' Propriedade ItemSimulacaoDTO.
    ''' </summary>     
    Public Property Preco As Double

    ''' <summary>
    ''' Propriedade ItemSimulacaoDTO.
    ''' </summary>     
    Public Property CasaDecPreco As Integer

    ''' <summary>
    ''' Propriedade ItemSimulacaoDTO.
    ''' </summary>     
    Public Property CasaDecQuantidade As Integer

    ''' <summary>
    ''' Propriedade ItemSimulacaoDTO.
    ''' </summary>     
    Public Property PrecoMeta As Double

    ''' <summary>
    ''' Propriedade ItemSimulacaoDTO.
    ''' </summary>     
    Public Property TotalMeta As Double

    ''' <summary>
    ''' Propriedade ItemSimulacaoDTO.
    ''' </summary>     
    Public Property Fornecedor As Integer

    ''' <summary>
    ''' Propriedade ItemSimulacaoDTO.
    ''' </summary>     
    Public Property Cotacao As Integer

    ''' <summary>
    ''' Propriedade ItemSimulacaoDTO.
    ''' </summary>     
    Public Property Simulacao As Integer

    ''' <summary>
    ''' A empresa-obra.
    ''' </summary>
    Public Property Obra As String

    ''' <summary>
    ''' Código da Empresa.
    ''' </summary>
    Public Property CodigoEmpresa As Integer
End Class
End Namespace
