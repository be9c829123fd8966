' Holds one generated instalment. The constructor fills six values at once, and Porcentagem and
' CodigoIntegral are set afterwards through their setters. There is no parameterless constructor,
' so every instance must be created with those six arguments.
Namespace UAUApi.Models.ComissaoHierarquia
    Public Class ParcelaGerada

        ''' <summary>
        ''' Copies each argument into the property of the same name. Porcentagem is left at 0 and
        ''' CodigoIntegral at Nothing.
        ''' </summary>
        Public Sub New(NumeroParcela As Integer, Valor As Double, TipoParcela As String, QuantidadeParcela As Integer, GrupoParcela As Integer, TipoValor As Integer)
            Me.NumeroParcela = NumeroParcela
            Me.Valor = Valor
            Me.TipoParcela = TipoParcela
            Me.QuantidadeParcela = QuantidadeParcela
            Me.GrupoParcela = GrupoParcela
            Me.TipoValor = TipoValor
        End Sub

        Public Property NumeroParcela As Integer
        Public Property Valor As Double
        Public Property TipoParcela As String
        Public Property QuantidadeParcela As Integer
        Public Property GrupoParcela As Integer
        Public Property TipoValor As Integer
        ''' <summary>
        ''' Decimal, unlike Valor, which is Double, so mixing the two in arithmetic needs an
        ''' explicit conversion.
        ''' </summary>
        Public Property Porcentagem As Decimal
        ''' <summary>
        ''' The instalment's full code.
        ''' </summary>
        Public Property CodigoIntegral As String

    End Class
End Namespace
