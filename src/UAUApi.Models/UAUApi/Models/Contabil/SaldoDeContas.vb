' Account balance row: company, account, credit/debit indicator, amount and month.
Option Explicit On

Namespace UAUApi.Models.Contabil
Public Class SaldoDeContas
    Public Property Empresa As Integer
    Public Property Conta As String
    Public Property CreditoDebito As String
    Public Property Valor As Double
    Public Property Mes As DateTime

End Class
End Namespace
