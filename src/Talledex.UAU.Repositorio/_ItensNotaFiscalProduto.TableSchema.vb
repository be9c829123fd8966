''' <summary>
''' The column names the s_ properties of ItensNotaFiscalProduto test and null through Me.TableSchema.
''' </summary>
Partial Public MustInherit Class _ItensNotaFiscalProduto

    Protected ReadOnly Property TableSchema As ItensNotaFiscalProdutoColumnNames
        Get
            Return ColumnNamesCOM()
        End Get
    End Property

End Class
