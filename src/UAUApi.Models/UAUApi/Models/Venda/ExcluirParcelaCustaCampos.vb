' Carries the keys of one installment to delete, with each property marked Required.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Venda
Public Class ExcluirParcelaCustaCampos
    ''' <summary>
    ''' Integer properties are never Nothing, so Required accepts them even at zero.
    ''' </summary>
    <Required()>
    Public Property Empresa As Integer
    <Required()>
    Public Property Obra As String
    <Required()>
    Public Property Venda As Integer
    <Required()>
    Public Property NumeroParcela As Integer
    <Required()>
    Public Property TipoParcela As String
    <Required()>
    Public Property NumeroGeralParcela As Integer
End Class
End Namespace
