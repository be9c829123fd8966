' Holds one electronic credit used as payment, with its value, who received it, and its receipt,
' deposit and reconciliation dates.
Namespace UAUApi.Models.Venda
    Public Class DTOCreditoEletronico
#Region "Properties"

        Public Property NumControle As Integer
        Public Property Valor As Double
        Public Property QuemRecebeu As String
        Public Property DataRecebimento As Date
        Public Property DataDeposito As Date
        Public Property DataConciliacao As Date

#End Region

#Region "Methods"

#End Region

#Region "Functions"

#End Region


    End Class
End Namespace
