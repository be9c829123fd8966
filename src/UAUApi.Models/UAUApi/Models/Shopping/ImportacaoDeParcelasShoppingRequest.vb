' Wraps the list of shop instalment requests sent for import.
Imports System.ComponentModel.DataAnnotations
Imports UAUApi.Models.Shopping.Parcelas

Namespace UAUApi.Models.Shopping
Public Class ImportacaoDeParcelasShoppingRequest
    Public Sub New()
        Me.Parcelas = New List(Of ParcelaShoppingRequest)
    End Sub

    ''' <summary>
    ''' Required only rejects a null list, so an empty list still passes validation.
    ''' </summary>
    <Required>
    Public Property Parcelas As List(Of ParcelaShoppingRequest)
End Class
End Namespace
