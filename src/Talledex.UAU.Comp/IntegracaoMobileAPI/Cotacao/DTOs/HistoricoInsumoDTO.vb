' Pairs a price with its date. This two-argument constructor is the only one declared, so there is
' no parameterless constructor and every instance is built with both values.
Imports System.Runtime.InteropServices

Namespace IntegracaoMobileAPI.Cotacao.DTOs
<ComVisible(False)>
Public Class HistoricoInsumoDTO
    ''' <summary>
    ''' Propriedade HistoricoInsumoDTO.
    ''' </summary>     
    Property Preco() As Double

    ''' <summary>
    ''' Propriedade HistoricoInsumoDTO.
    ''' </summary>    
    Property DataPrecodoItem() As Date

    Public Sub New(Preco As Double, DataPrecodoItem As DateTime)
        Me.Preco = Preco
        Me.DataPrecodoItem = DataPrecodoItem
    End Sub
End Class
End Namespace
