''' <summary>
''' Carries one record of values and has no behaviour of its own: integer codes for company, order,
''' installment and process, descriptive and contact strings, and Double amounts for discounts and
''' balances, all freely settable.
''' </summary>
Public Class CreditoFornecedorDTO

    Public Property Empresa As Integer
    Public Property DescrEmpresa As String
    Public Property dadosEmpresa As String
    Public Property Obra As String
    Public Property DescObra As String
    Public Property dadosObra As String
    Public Property ordemCompra As Integer
    Public Property valorDesconto As Double
    Public Property valorDescontoGerado As Double
    Public Property saldoInicial As Double
    Public Property saldoFinal As Double
    Public Property CodigoFornecedor As Integer
    Public Property NumEdm As Integer
    Public Property numParcela As Integer
    Public Property EmailFornecedor As String
    Public Property Fornecedor As String
    Public Property Processo As Integer

End Class
