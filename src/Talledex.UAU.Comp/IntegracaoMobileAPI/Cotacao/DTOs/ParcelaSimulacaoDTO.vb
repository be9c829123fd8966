Imports System.Runtime.InteropServices

Namespace IntegracaoMobileAPI.Cotacao.DTOs
''' <summary>
''' Nothing here checks that Numero is unique or orders instalments, or ties Valor to a total.
''' </summary>
<ComVisible(False)>
Public Class ParcelaSimulacaoDTO
    ''' <summary>
    ''' Propriedade ParcelaSimulacaoDTO.
    ''' </summary>     
    Public Property Numero As Integer

    ''' <summary>
    ''' Propriedade ParcelaSimulacaoDTO.
    ''' </summary>     
    Public Property Vencimento As Date

    ''' <summary>
    ''' Propriedade ParcelaSimulacaoDTO.
    ''' </summary>     
    Public Property Valor As Double
End Class
End Namespace
