' Response shape of a pre-delivery: header fields such as company, site, process, invoice and
' boleto keys, plus its items as ItemPreEntregaResponse entries.
Namespace UAUApi.Models.AcompanharEntrega
    Public Class PreEntregaResponse
        Public Property NumeroPreEntrega As Integer

        Public Property Empresa As Integer

        Public Property Obra As String

        Public Property Processo As Integer

        Public Property ChaveNotaFiscal As String

        Public Property ChaveNotaFiscalFrete As String

        Public Property CodigoDoBoleto As String

        Public Property CodigoDoBoletoFrete As String

        ''' <summary>
        ''' Itens is Nothing until assigned, so readers must handle a missing list as well as an
        ''' empty one.
        ''' </summary>
        Public Property Itens As List(Of ItemPreEntregaResponse)
    End Class

    Public Class ItemPreEntregaResponse
        Public Property CodigoItem As String

        Public Property Quantidade As Double

        Public Property Preco As Double
    End Class
End Namespace
