Namespace UtilDicionario


    Public NotInheritable Class UtilDicionario

        Private Sub New()
        End Sub

        ''' <summary>
        ''' A whole, non-negative number comes back as integer text. A negative or non-numeric value
        ''' comes back unchanged.
        ''' </summary>
        Public Shared Function FormataValoresNonNegativeInteger(valor As Object) As String
            Dim resto As Double
            If (Double.TryParse(valor.ToString(), resto)) AndAlso resto >= 0 Then
                If (((valor - Math.Truncate(valor)) = 0)) Then
                    Return CDec(valor).ToString("F0", System.Globalization.CultureInfo.InvariantCulture)
                Else
                    Return resto
                End If
            Else
                Return valor
            End If
        End Function

        ''' <summary>
        ''' Truncates and does not round: 12.3456 with 2 places keeps the digits "34". A value with
        ''' no positive fractional part, which includes any negative value, is returned unchanged.
        ''' </summary>
        Public Shared Function FormataCasasDecimais(valor As Decimal, casaDecimais As Integer) As Decimal
            Dim resto As Object = valor - Math.Truncate(valor)
            If Not resto > 0 Then Return valor
            'os restos ficam apartados mais na frente
            Dim decimais = resto.ToString().Substring(2)
            'temos X casas decimais, mas precisamos apenas de y
            If casaDecimais >= decimais.Length Then Return valor
            'cortamos as casas que excederem o que desejamos
            decimais = decimais.ToString().Substring(0, casaDecimais)
            'concatenamos a parte inteira original e as casas cortadas, com ponto decimal
            resto = String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0}.{1}", Math.Truncate(valor), decimais)
            'temos o valor com a quantidade de casas decimais desejadas
            Return Convert.ToDecimal(resto, System.Globalization.CultureInfo.InvariantCulture)
        End Function
    End Class

End Namespace
