' Recalculates the product totals of an inbound invoice and moves a freight amount through the
' PIS/COFINS credit figures. CalcularValorTotalProduto hands the invoice and its total-product
' record to NFCalcularValorTotalProduto and writes the resulting amounts back to the record at two
' decimals. It then runs freight and discount apportioning, but only for the parts the caller has
' not already edited. NFCalcularPisCofinsCreditoFrete swaps an old freight amount for a new one in
' one product's bases and taxes and keeps the matching invoice totals in step. Both routines
' rethrow any exception unchanged.
Option Compare Binary
Option Explicit On
Option Strict On

Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal.Impostos

Partial Public Class GerNotaFiscalEntrada

#Region "Private Methods"

    ''' <summary>
    ''' Each of the two optional "Alterou" flags stops the matching computed freight or discount
    ''' from overwriting a value the caller has already set. blnCalcularFreteProporcPorItem goes
    ''' straight through to NFCalcularValorTotalProduto and is not used here.
    ''' </summary>
    Private Sub CalcularValorTotalProduto(ByRef DtoNotaFiscalEntrada As DTONotaFiscalEntrada, _
                                         ByRef infoTotalProduto As Repositorio.NotaFiscalEntTotalProdutoInfo, _
                                         Optional ByVal blnAlterouDescTotProduto As Boolean = False, _
                                         Optional ByVal blnAlterouFreteTotProduto As Boolean = False, _
                                         Optional ByVal blnCalcularFreteProporcPorItem As Boolean = False _
                                         )
        Try
            Dim dblValTotProd As Double
            Dim dblValBaseIcms As Double
            Dim dblValIcms As Double
            Dim dblValBaseIPI As Double
            Dim dblValIPI As Double
            Dim dblValBaseISS As Double
            Dim dblValISS As Double
            Dim dblValFrete As Double
            Dim dblValDesconto As Double
            Dim dblValBaseIcmsSub As Double
            Dim dblValIcmsSub As Double
            Dim dblValFreteItens As Double
            ' All the result locals start at zero and are read back after the call. The record
            ' below gets whatever the call leaves in them.
            Dim dblValorFreteOutrasDesp As Double = 0
            Dim dblVlrICMSDesoneracao As Double


            ' Passed to NFCalcularFrete and NFCalcularDesconto as True. Each of those calls
            ' happens at most once per run of this method.
            Dim blnCalculaFrete As Boolean = True
            Dim blnCalculaDesconto As Boolean = True
            Dim dblValBaseCIVA As Double

            ' Seguro and DespAcess go in as plain values taken from the record, while frete and
            ' desconto go in as locals so the call can supply them. The literal True and the final
            ' record reference are passed through unchanged.
            NFCalcularValorTotalProduto(DtoNotaFiscalEntrada, _
                                        infoTotalProduto.IncideIcmsFrete_nfetp, _
                                        infoTotalProduto.IncideIcmsSeguro_nfetp, _
                                        infoTotalProduto.IncideIcmsDespAcess_nfetp, _
                                        infoTotalProduto.SomaTotNfFrete_nfetp, _
                                        infoTotalProduto.SomaTotNfSeguro_nfetp, _
                                        infoTotalProduto.SomaTotNfDespAcess_nfetp, _
                                        dblValFrete, _
                                        MetodosGerais.Dbl(infoTotalProduto.ValSeguro_nfetp), _
                                        MetodosGerais.Dbl(infoTotalProduto.ValDespAcess_nfetp), _
                                        dblValDesconto, _
                                        dblValTotProd, _
                                        dblValBaseIcms, _
                                        dblValIcms, _
                                        dblValBaseIPI, _
                                        dblValIPI, _
                                        dblValBaseISS, _
                                        dblValISS, _
                                        dblValFreteItens, _
                                        dblValBaseCIVA, _
                                        dblValBaseIcmsSub, _
                                        dblValIcmsSub, _
                                        infoTotalProduto.ValBasePisCredito_nfetp, _
                                        infoTotalProduto.ValPisCredito_nfetp, _
                                        infoTotalProduto.ValBaseCofinsCredito_nfetp, _
                                        infoTotalProduto.ValCofinsCredito_nfetp, _
                                        dblValorFreteOutrasDesp, _
                                        True, _
                                        infoTotalProduto.IncideIPIFrete_nfetp, _
                                        infoTotalProduto.IncideIPISeguro_nfetp, _
                                        infoTotalProduto.IncideIPIDespAcess_nfetp, _
                                        dblVlrICMSDesoneracao, _
                                        infoTotalProduto, _
                                        blnCalcularFreteProporcPorItem)

            ' Each amount is formatted to 2 decimal places and converted back to Double. So the
            ' record stores the same rounded figures that the later freight and discount checks
            ' compare against.
            infoTotalProduto.ValTotProd_nfetp = CDbl(MetodosGerais.FormatarCampoValor(dblValTotProd, True, 2, False))
            infoTotalProduto.ValBaseIcms_nfetp = CDbl(MetodosGerais.FormatarCampoValor(dblValBaseIcms, True, 2, False))
            infoTotalProduto.ValIcms_nfetp = CDbl(MetodosGerais.FormatarCampoValor(dblValIcms, True, 2, False))
            infoTotalProduto.ValBaseIPI_nfetp = CDbl(MetodosGerais.FormatarCampoValor(dblValBaseIPI, True, 2, False))
            infoTotalProduto.ValIpi_nfetp = CDbl(MetodosGerais.FormatarCampoValor(dblValIPI, True, 2, False))
            infoTotalProduto.ValBaseIcmsSub_nfetp = CDbl(MetodosGerais.FormatarCampoValor(dblValBaseIcmsSub, True, 2, False))
            infoTotalProduto.ValIcmsSub_nfetp = CDbl(MetodosGerais.FormatarCampoValor(dblValIcmsSub, True, 2, False))
            ' The freight check below uses the rounded value, so freight that formats to 0.00
            ' skips NFCalcularFrete.
            If Not blnAlterouFreteTotProduto Then
                infoTotalProduto.ValFrete_nfetp = CDbl(MetodosGerais.FormatarCampoValor(dblValFrete, True, 2, False))
                If infoTotalProduto.ValFrete_nfetp > MetodosGerais.Dbl(0) Then
                    NFCalcularFrete(DtoNotaFiscalEntrada, infoTotalProduto, blnCalculaFrete)
                End If
                blnCalculaFrete = False
            End If
            ' The discount follows the same rule as freight: it is stored and apportioned only
            ' when the caller has not edited it, and only when the rounded value is above zero.
            If Not blnAlterouDescTotProduto Then
                infoTotalProduto.ValDesconto_nfetp = CDbl(MetodosGerais.FormatarCampoValor(dblValDesconto, True, 2, False))
                If infoTotalProduto.ValDesconto_nfetp > MetodosGerais.Dbl(0) Then
                    NFCalcularDesconto(DtoNotaFiscalEntrada, infoTotalProduto, blnCalculaDesconto)
                End If
            End If
        Catch
            ' Rethrows with the original stack intact.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works on running values by reference. The old freight leaves both the product base and the
    ''' invoice base, then the new freight is added, and PIS/COFINS are recomputed from the new
    ''' product bases. Rates are percentages.
    ''' </summary>
    Private Sub NFCalcularPisCofinsCreditoFrete(ByVal dblValFreteNovo As Double, _
                                                ByVal dblValFreteAnterior As Double, _
                                                ByRef dblValBasePisProduto As Double, _
                                                ByRef dblValBasePisTotal As Double, _
                                                ByRef dblValPisProduto As Double, _
                                                ByRef dblValPisTotal As Double, _
                                                ByRef dblValBaseCofinsProduto As Double, _
                                                ByRef dblValBaseCofinsTotal As Double, _
                                                ByRef dblValCofinsProduto As Double, _
                                                ByRef dblValCofinsTotal As Double, _
                                                ByVal dblAliqPis As Double, _
                                                ByVal dblAliqCofins As Double _
                                                )
        Try
            ' Takes the previous freight out of the product and total bases first, so adding the
            ' new freight cannot count it twice.
            dblValBasePisProduto -= dblValFreteAnterior
            dblValBasePisTotal -= dblValFreteAnterior
            dblValBaseCofinsProduto -= dblValFreteAnterior
            dblValBaseCofinsTotal -= dblValFreteAnterior

            ' If the new freight cannot bring the product base back to zero or above, the negative
            ' remainder is taken out of the total and the product base restarts at zero. The
            ' product base then ends up equal to the new freight alone. Example: base 5, old 10,
            ' new 2 gives -5, then 0, then base 2, and the total falls by 8.
            If dblValBasePisProduto + dblValFreteNovo < 0 Then
                dblValBasePisTotal -= dblValBasePisProduto
                dblValBasePisProduto = 0
            End If

            If dblValBaseCofinsProduto + dblValFreteNovo < 0 Then
                dblValBaseCofinsTotal -= dblValBaseCofinsProduto
                dblValBaseCofinsProduto = 0
            End If

            ' Takes the product's share out of the total before it is rebuilt, so the rebuilt
            ' value can be added back below. Example: product 100, total 300, old freight 10, new
            ' 15 gives product 90 and total 200, then product 105 and total 305.
            dblValBasePisTotal -= dblValBasePisProduto
            dblValBaseCofinsTotal -= dblValBaseCofinsProduto

            dblValBasePisProduto = MetodosGerais.ArredN(dblValBasePisProduto + dblValFreteNovo, 2)
            dblValBaseCofinsProduto = MetodosGerais.ArredN(dblValBaseCofinsProduto + dblValFreteNovo, 2)

            dblValBasePisTotal += dblValBasePisProduto
            dblValBaseCofinsTotal += dblValBaseCofinsProduto

            ' Removes the old product tax from the total before recomputing it. This keeps each
            ' total equal to its previous value plus the change in this product's tax.
            dblValPisTotal -= dblValPisProduto
            dblValCofinsTotal -= dblValCofinsProduto
            ' The tax is the rebuilt base times the rate over 100. Example: base 105 at a PIS rate
            ' of 1.65 gives 1.7325 before ArredN with 2 digits.
            dblValPisProduto = MetodosGerais.ArredN(dblValBasePisProduto * (dblAliqPis / 100), 2)
            dblValCofinsProduto = MetodosGerais.ArredN(dblValBaseCofinsProduto * (dblAliqCofins / 100), 2)
            dblValPisTotal += dblValPisProduto
            dblValCofinsTotal += dblValCofinsProduto
        Catch
            Throw
        End Try
    End Sub

#End Region

End Class
