Namespace UAUApi.Models.CaixaObra
''' <summary>
''' Bounds a query with the InicioPeriodo and TerminoPeriodo Dates; nothing here checks their order
''' or supplies defaults beyond 1/1/0001.
''' </summary>
Public Class SaldoRequest
    Public Property Fornecedor As Integer
    Public Property Empresa As Integer
    Public Property Obra As String
    Public Property InicioPeriodo As Date
    Public Property TerminoPeriodo As Date
End Class
End Namespace
