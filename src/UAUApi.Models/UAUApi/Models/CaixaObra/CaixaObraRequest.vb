' Flat data carrier for one caixa obra entry: box, person, empresa, obra and insumo identifiers,
' with a quantity, price, payment date, type, note and user.
Namespace UAUApi.Models.CaixaObra
    Public Class CaixaObraRequest
        Public Property NumeroCaixa As Integer
        Public Property CodigoPessoa As Integer
        Public Property CodigoEmpresa As Integer
        Public Property CodigoObra As String
        Public Property CodigoInsumo As String
        Public Property CategoriaInsumo As String
        ''' <summary>
        ''' Quantidade and Preco use Decimal, which keeps decimal fractions exact.
        ''' </summary>
        Public Property Quantidade As Decimal
        Public Property Preco As Decimal
        Public Property DataPagamento As Date
        Public Property Tipo As String
        Public Property Observacao As String
        Public Property Usuario As String
    End Class
End Namespace
