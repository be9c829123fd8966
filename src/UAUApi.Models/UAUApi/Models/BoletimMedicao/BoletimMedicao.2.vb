' Plain property-bag classes with no logic of their own. DadosAvancoFisico nests two
' DadosAvancoQuantFinan instances, AvancoQuantitativo and AvancoFinanceiro, so both share the same
' four-figure shape. AdiantamentoVinculado stands alone.
Namespace UAUApi.Models.BoletimMedicao

    Public Class DadosAvancoFisico
        Public Property Item As Integer
        Public Property Descricao As String
        Public Property Unidade As String
        Public Property Qtde As Double
        Public Property Preco As Double
        Public Property Total As Double
        ''' <summary>
        ''' This and AvancoFinanceiro start as Nothing, so callers must assign instances before
        ''' reading their fields.
        ''' </summary>
        Public Property AvancoQuantitativo As DadosAvancoQuantFinan
        Public Property AvancoFinanceiro As DadosAvancoQuantFinan
    End Class
    Public Class DadosAvancoQuantFinan
        Public Property AcumAnterior As Double
        Public Property TotalAtual As Double
        Public Property TotalAcum As Double
        Public Property SaldoContrato As Double
    End Class

    Public Class AdiantamentoVinculado
        Public Property Codigo As Integer
        Public Property NumeroProcesso As Integer
        Public Property Fornecedor As String
        Public Property CodigoFornecedor As Integer
        Public Property CnpjFornecedor As String
        Public Property Valor As Double
        Public Property ValorExcedido As Double
        ''' <summary>
        ''' Stored as Byte, so only values 0 through 255 fit.
        ''' </summary>
        Public Property Tipo As Byte
        Public Property DescrTipo As String
        Public Property Nominal As String
        Public Property NotaFiscal As String
        Public Property ValorNF As Double
        ''' <summary>
        ''' Nullable, so a record without this date holds Nothing rather than a default DateTime.
        ''' </summary>
        Public Property DataPagamento As DateTime?

    End Class

End Namespace
