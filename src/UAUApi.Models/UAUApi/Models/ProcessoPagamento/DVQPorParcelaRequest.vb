' Input that picks out one parcela of a payment process for a given user, company and work site.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.ProcessoPagamento
    Public Class DVQPorParcelaRequest
        Public Property login_usuario As String
        Public Property cod_empresa As Integer
        Public Property cod_obra As String
        ''' <summary>
        ''' Process and parcela numbers are strings here, not integers.
        ''' </summary>
        Public Property numero_processo As String
        Public Property numero_parcela As String
    End Class
End Namespace
