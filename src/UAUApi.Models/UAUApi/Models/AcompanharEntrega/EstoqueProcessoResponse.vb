' Holds one stock item of a process: material, unit, quantity, unit price, subtotal, total and
' process number.
Namespace UAUApi.Models.AcompanharEntrega
    Public Class EstoqueProcessoResponse
        Public Property Insumo As String

        Public Property DescricaoInsumo As String

        Public Property Unidade As String

        Public Property Quantidade As Double

        Public Property PrecoUnitario As Double

        ''' <summary>
        ''' Nothing here derives SubTotal or Total from Quantidade and PrecoUnitario.
        ''' </summary>
        Public Property SubTotal As Double

        Public Property Total As Double

        Public Property NumeroProcesso As Integer
    End Class
End Namespace
