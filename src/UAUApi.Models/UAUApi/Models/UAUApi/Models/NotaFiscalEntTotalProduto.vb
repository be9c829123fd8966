' A plain holder of auto-implemented properties with no logic of its own, pairing the keys Empresa
' and Numero with Double amounts and Boolean flags, so any totals, validation or rules live in the
' code that fills or reads it.
Namespace UAUApi.Models.UAUApi.Models
    Public Class NotaFiscalEntTotalProduto

        ''' <summary>
        ''' Empresa is a Short, so it only holds values from -32768 to 32767, while Numero is an
        ''' Integer.
        ''' </summary>
        Public Property Empresa As Short
        Public Property Numero As Integer
        Public Property ValorTotalProduto As Double
        ''' <summary>
        ''' ValorBaseICMS is a String, so it starts as Nothing rather than 0 and must be parsed
        ''' before any arithmetic with the Double amounts.
        ''' </summary>
        Public Property ValorBaseICMS As String
        Public Property ValorBaseICMSSub As Double
        Public Property ValorICMSSub As Double
        Public Property ValorFrete As Double
        Public Property ValorSeguro As Double
        Public Property ValorIPI As Double
        ''' <summary>
        ''' Each Boolean starts False and each Double starts at 0 until assigned, so an unfilled
        ''' instance reads as zero amounts with every flag off.
        ''' </summary>
        Public Property SomaTotalNFIcmsSub As Boolean
        Public Property IncideICMSFrete As Boolean
        Public Property SomaTotNFIcmsSub As Boolean
        Public Property IncideICMSSeguro As Boolean
        Public Property SomaTotalNotaFiscalSeguro As Boolean
        Public Property IncideICMSDespesaAcesso As Boolean
        Public Property SomaTotalNotaFiscalDespesaAcesso As Boolean
        Public Property ValorDesconto As Double
        Public Property ValorDespesaAcesso As Double
        Public Property ValorBaseIPI As Double
        Public Property ValorBasePISCredito As Double
        Public Property ValorPISCredito As Double
        Public Property ValorBaseCofinsCredito As Double
        Public Property ValorCofinsCredito As Double
        Public Property IncideIPIFrete As Boolean
        Public Property IncideIPISeguro As Boolean
        Public Property IncideIPIDespesaAcesso As Boolean
        Public Property IncideIPIDesconto As Boolean
        Public Property ValIcms As Double
        Public Property ValBaseIcmsSub As Double
        Public Property SomaTotalNotafiscalFrete As Boolean
        ''' <summary>
        ''' Like the other amounts, these are stored as given; this class computes none of them from
        ''' another.
        ''' </summary>
        Public Property ValorBaseCBSIBS As Double
        Public Property ValorCBS As Double
        Public Property ValorIBSUF As Double
        Public Property ValorIBSMunicipio As Double

    End Class

End Namespace
