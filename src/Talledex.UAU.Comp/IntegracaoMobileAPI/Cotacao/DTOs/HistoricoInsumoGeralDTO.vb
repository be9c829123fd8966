Imports System.Runtime.InteropServices

Namespace IntegracaoMobileAPI.Cotacao.DTOs
<ComVisible(False)>
Public Class HistoricoInsumoGeralDTO
    ''' <summary>
    ''' Propriedade HistoricoInsumoGeralDTO.
    ''' </summary>     
    Property MaiorPreco() As Decimal

    ''' <summary>
    ''' Propriedade HistoricoInsumoGeralDTO.
    ''' </summary>     
    Property MenorPreco() As Decimal

    ''' <summary>
    ''' Propriedade HistoricoInsumoGeralDTO.
    ''' </summary>    
    Property HistoricoInsumos() As List(Of HistoricoInsumoDTO)

    ''' <summary>
    ''' Starts HistoricoInsumos empty, so it is not Nothing after construction. MaiorPreco and
    ''' MenorPreco are Decimal, while the item Preco is Double.
    ''' </summary>
    Sub New()
        HistoricoInsumos = New List(Of HistoricoInsumoDTO)
    End Sub
End Class
End Namespace
