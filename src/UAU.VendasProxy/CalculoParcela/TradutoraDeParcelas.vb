' Converts a calculated parcel from the calculation service's interface type into the local
' ParcelaCalculada, one field at a time. A Nothing input gives Nothing. Flags, amounts, dates and
' text are assigned straight across. The company, parcel and sale numbers are narrowed with
' CShort. The shared function keeps no state, so it can be called from anywhere without setup.
Imports VB = Microsoft.VisualBasic

Namespace CalculoParcela
    Public Class TradutoraDeParcelas

        Public Shared Function TraduzClsParcelaCalculadaEmParcelaCalculada(parcela As UAU.CalculoParcelas.Services.Interfaces.clsParcelaCalculada) As ParcelaCalculada
            Dim destino As New ParcelaCalculada

            ' A missing source parcel yields Nothing instead of an empty ParcelaCalculada, so
            ' callers must check the result before using it.
            If VB.IsNothing(parcela) Then
                Return Nothing
            End If

            ' Boolean, Double and Date members keep their source types, so amounts and dates pass
            ' through with no rounding or conversion.
            destino.blnIndiceData = parcela.blnIndiceData
            destino.blnPeriodoAniversContr = parcela.blnPeriodoAniversContr
            destino.dblDistDescAntecipAVP = parcela.dblDistDescAntecipAVP
            destino.dblValCorrecao = parcela.dblValCorrecao
            destino.dblValCorrecaoAtr = parcela.dblValCorrecaoAtr
            destino.dblValCorrecaoEmb = parcela.dblValCorrecaoEmb
            destino.dblValCorrecaoNObrig = parcela.dblValCorrecaoNObrig
            destino.dblValDescAdiantamento = parcela.dblValDescAdiantamento
            destino.dblValDescImposto = parcela.dblValDescImposto
            destino.dblValDescontoCusta = parcela.dblValDescontoCusta
            destino.dblValIndice = parcela.dblValIndice
            destino.dblValJuroAtraso = parcela.dblValJuroAtraso
            destino.dblValJurosAtrResiduo = parcela.dblValJurosAtrResiduo
            destino.dblValJurosParcela = parcela.dblValJurosParcela
            destino.dblValJurosReal = parcela.dblValJurosReal
            destino.dblValMulta = parcela.dblValMulta
            destino.dblValMultaResiduo = parcela.dblValMultaResiduo
            destino.dblValorParcela = parcela.dblValorParcela
            destino.dblValPrincReal = parcela.dblValPrincReal
            destino.dblValResiduo = parcela.dblValResiduo
            destino.dblValTaxaBoleto = parcela.dblValTaxaBoleto
            destino.dblValTxCorrecao = parcela.dblValTxCorrecao
            destino.dblValTxCorrecaoAtr = parcela.dblValTxCorrecaoAtr
            destino.dblValTxCorrecaoEmb = parcela.dblValTxCorrecaoEmb
            destino.dblValTxCorrecaoNObrig = parcela.dblValTxCorrecaoNObrig
            destino.dblValTxJuroAtra = parcela.dblValTxJuroAtra
            destino.dblValTxJuros = parcela.dblValTxJuros
            destino.dblValTxMulta = parcela.dblValTxMulta
            destino.dtmDataCalculo = parcela.dtmDataCalculo
            destino.dtmDataVisao = parcela.dtmDataVisao
            ' CShort only accepts values from -32768 to 32767. For example, a sale number of 40000
            ' raises OverflowException and aborts the whole translation, since nothing here
            ' catches it.
            destino.lngEmpresa = CShort(parcela.lngEmpresa)
            destino.lngNumParcela = CShort(parcela.lngNumParcela)
            destino.lngNumParcelaGeral = CShort(parcela.lngNumParcelaGeral)
            destino.lngNumVenda = CShort(parcela.lngNumVenda)
            ' The text fields are assigned as they are, so a Nothing obra or tipo stays Nothing in
            ' the result.
            destino.strObra = parcela.strObra
            destino.strTipo = parcela.strTipo

            Return destino

        End Function

    End Class
End Namespace
