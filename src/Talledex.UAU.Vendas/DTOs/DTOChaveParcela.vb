' Key of a sale installment, compared by value over company, obra, sale, installment number,
' general installment number and type, so keys built separately count as equal.
Namespace DTOs

Public Class DTOChaveParcela
    Public Property Empresa As Integer
    Public Property Obra As String
    Public Property Venda As Integer
    Public Property NumeroParcela As Integer
    Public Property NumeroParcelaGeral As Integer
    Public Property TipoParcela As String

    Public Sub New()

    End Sub

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        ' The members of obj are read by late binding, so any object that exposes these six names
        ' can be compared, and all six must match.
        Return Me.Empresa = obj.Empresa AndAlso Me.Obra = obj.Obra AndAlso
            Me.Venda = obj.Venda AndAlso Me.NumeroParcela = obj.NumeroParcela AndAlso
            Me.NumeroParcelaGeral = obj.NumeroParcelaGeral AndAlso Me.TipoParcela = obj.TipoParcela
    End Function

    ''' <summary>
    ''' Uses only the numeric fields, so it stays consistent with Equals under any string comparison mode.
    ''' </summary>
    Public Overrides Function GetHashCode() As Integer
        Return Tuple.Create(Me.Empresa, Me.Venda, Me.NumeroParcela, Me.NumeroParcelaGeral).GetHashCode()
    End Function
End Class
End Namespace
