' One boleto row from CarregarListaArquivoRemessa. GravarComentario matches it to a sale by
' Empresa, Obra, NumeroVenda and NumeroArquivo, then prints the client, the numbers, the value and
' the due date.
Namespace Classes
Public Class DTOComentarioRemessa
    Implements IDisposable

#Region "Variáveis"

#End Region

#Region "Propriedades"
    Property CodigoCliente As Integer
    Property NomeCliente As String
    Property Empresa As String
    Property Obra As String
    Property NumeroArquivo As Integer
    Property SeuNumero As Integer
    Property NumeroDocumento As String
    Property Banco As String
    Property NumeroVenda As Integer
    Property DataVencimento As Date
    ''' <summary>
    ''' Printed with the currency format of the current culture.
    ''' </summary>
    Property ValorDocumento As Double
    Property Chave As String
#End Region

#Region "Métodos de Negócio"

#End Region

#Region "Liberação de recursos"

    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
End Namespace
