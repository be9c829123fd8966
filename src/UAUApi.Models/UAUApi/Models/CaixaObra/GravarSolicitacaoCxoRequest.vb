' Gathers one entry's fields as plain settable properties; Valor is a Double, so amounts carry
' binary floating-point rounding, and Vencimento reads 1/1/0001 if never set.
Namespace UAUApi.Models.CaixaObra
Public Class GravarSolicitacaoCxoRequest
    Public Property NumeroSolicitacao As Integer
    Public Property Empresa As Integer
    Public Property Obra As String
    Public Property Pessoa As Integer
    Public Property CodigoInsumo As String
    Public Property Valor As Double
    Public Property Vencimento As Date
    Public Property Observacao As String
    Public Property UsuarioSolicitacao As String
    ''' <summary>
    ''' Stays Nothing until a list is assigned, so code reading it must check before iterating.
    ''' </summary>
    Public Property Despesas As List(Of Integer)
    Public Property SeReembolso As Boolean
End Class
End Namespace
