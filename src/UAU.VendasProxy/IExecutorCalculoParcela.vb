''' <summary>
''' Contract for calculating one parcel DataRow from two Boolean flags and a readjustment date.
''' </summary>
Public Interface IExecutorCalculoParcela
    Sub CalcularParcela(ByVal UsarDataVencimento As Boolean, ByVal UsarDataProrrogacao As Boolean, ByVal DataReajuste As Date, PArcela As DataRow)
End Interface
