' Data holder with no logic, carrying Empresa, Numero, NumeroParcela and Obra together with
' amounts and bank fields.
Namespace UAUApi.Models.UAUApi.Models

    Public Class NotfiscProc
        Public Property Empresa As Short
        Public Property Numero As Integer
        Public Property NumeroParcela As Short
        Public Property Obra As String
        ''' <summary>
        ''' The two dates are nullable and may be absent, while the Decimal amounts default to 0.
        ''' </summary>
        Public Property DataVencimento As Date?
        Public Property DataProrrogacao As Date?
        Public Property ValorParcela As Decimal
        Public Property ValorAcrescimos As Decimal
        Public Property ValorDescontos As Decimal
        Public Property CodigoBanco As String
        Public Property ContaBanco As String
        Public Property ConvenioBanco As String
    End Class

End Namespace
