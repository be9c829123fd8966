' Echoes the request's identifying fields and collects IResultado items in RetornoBancario, which
' starts as an empty list so callers can add to it without a null check.
Imports Talledex.UAU.Cobranca.Services.Interfaces

Namespace UAUApi.Models.Venda

    Public Class PixParcelaVendaResponse
        Public Property Empresa As Integer
        Public Property Obra As String
        Public Property Venda As Integer
        Public Property NumeroParcela As Integer
        Public Property NumeroParcelaGeral As Integer
        Public Property TipoParcela As String
        Public Property RetornoBancario As List(Of IResultado) = New List(Of IResultado)

    End Class

End Namespace
