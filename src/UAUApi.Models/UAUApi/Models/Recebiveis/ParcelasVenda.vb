' Each ParcelasVenda holds numbers, a type, a Double value and a due date, plus lists of
' BoletosVenda and PixVenda records; each of those carries its own due date, value and Agrupado
' flag.
Namespace UAUApi.Models.Recebiveis

    Public Class ParcelasVenda
        Public Property NumParcela As Integer
        Public Property TipoParcela As String
        Public Property NumGeralParcela As Integer
        Public Property ValorParcela As Double
        Public Property DataVencimento As DateTime
        ''' <summary>
        ''' Both lists start as empty lists rather than Nothing, so callers can add to or loop over
        ''' them without a null check.
        ''' </summary>
        Public Property BoletoParcela As New List(Of BoletosVenda)
        Public Property PixParcela As New List(Of PixVenda)

    End Class


    Public Class BoletosVenda
        Public Property CodBanco As Integer
        Public Property SeuNumero As Long
        Public Property DataVencimento As DateTime
        Public Property ValorBoleto As Double
        Public Property Bolecode As Boolean
        Public Property Agrupado As Boolean

    End Class

    Public Class PixVenda
        Public Property Banco As Integer
        Public Property Txid As String
        Public Property DataVencimento As DateTime
        Public Property ValorPix As Double
        Public Property Agrupado As Boolean
    End Class

End Namespace
