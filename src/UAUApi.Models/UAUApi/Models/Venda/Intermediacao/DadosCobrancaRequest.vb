Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations


Namespace UAUApi.Models.Venda.Intermediacao
    <Validator(GetType(DadosCobrancaRequestValidation))>
    Public Class DadosCobrancaRequest
        ''' <summary>
        '''   Código do padrão de cobrança a ser utilizado.
        ''' </summary>
        Public Property PadraoCobranca As Integer?

        <Required(ErrorMessage:="Deve ser informado se irá dar desconto total na última parcela.")> Public Property DescontoTotalUltParcela As Boolean


        ''' <summary>
        '''   Deve destacar o seguro do valor financiado.
        ''' </summary>
        Public Property DestacarSeguro As Boolean

        ''' <summary>
        ''' Seguros stays Nothing unless the request supplies it, so readers must handle both
        ''' Nothing and an empty list.
        ''' </summary>
        Public Property Seguros As List(Of DadosSeguroRequest)
    End Class
End Namespace
