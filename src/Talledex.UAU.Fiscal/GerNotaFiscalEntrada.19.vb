' Spreads note-level freight, insurance and accessory-expense amounts across the product items of
' an incoming invoice DTO. It then recomputes each item's ICMS and IPI figures along with the
' note-wide totals. NFCalcularValorTotalProduto first sums the items, then goes item by item: it
' allocates each charge by the item's share of the product total, taxes it, splits the untaxed
' part between exempt and other, and writes every figure back onto the item before computing the
' item's own ICMS. NFCalcularFrete and NFCalcularDesconto redistribute freight or discount through
' other members of the class and copy the totals object back onto the DTO, with
' NFValorTotalProduto supplying the product sum they use. Results travel through ByRef parameters
' and the item objects returned by RetornarListaItensProduto.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.MetodosGerais

Partial Public Class GerNotaFiscalEntrada

    'UPGRADE_NOTE: O objeto DtoItemsNf não pode ser destruído até que o coletor de lixo o destrua. Clique em for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
    Public Sub NFCalcularValorTotalProduto(ByRef DtoNotaFiscalEntrada As DTONotaFiscalEntrada, ByVal blnIncideICMSFrete As Boolean, ByVal blnIncideICMSSeguro As Boolean, ByVal blnIncideICMSDespAcess As Boolean, ByVal blnSomaFreteNF As Boolean, ByVal blnSomaSeguroNF As Boolean, ByVal blnSomaDespAcessNF As Boolean, ByRef dblValFrete As Double, ByVal dblValSeguro As Double, ByVal dblValDespAcess As Double, ByRef dblValDesconto As Double, ByRef dblTotalProduto As Double, ByRef dblBaseICMS As Double, ByRef dblValICMS As Double, ByRef dblBaseIPI As Double, ByRef dblValIPI As Double, ByRef dblValIsentosICMS As Double, ByRef dblValOutrasICMS As Double, ByRef dblValIsentosIPI As Double, ByRef dblValOutrasIPI As Double, ByRef dblBaseICMSsub As Double, ByRef dblValICMSsub As Double, ByRef dblValBasePis As Double, ByRef dblValPIS As Double, ByRef dblValBaseCofins As Double, ByRef dblValCOFINS As Double, ByRef dblValICMSDest As Double, ByVal blnSomarFrete As Boolean, ByVal blnIncideIPIFrete As Boolean, ByVal blnIncideIPISeguro As Boolean, ByVal blnIncideIPIDespAcess As Boolean, ByRef dblValIcmsDiferidoTot As Double, ByRef infoTotalProduto As NotaFiscalEntTotalProdutoInfo, Optional ByVal blnCalcularProporcaoPorItem As Boolean = False)

        ' Results come back through the ByRef Double parameters. dblValSeguro and dblValDespAcess
        ' are inputs, while dblValFrete is overwritten with the sum of the items' freight. The
        ' item list is both read and rewritten: each pass of the second loop replaces the item's
        ' freight, insurance, expense and tax fields, so a second call starts from the values the
        ' first call stored.
        Dim DtoItemsNf As New GerNotaFiscal
        Dim dblPercIsento As Double
        Dim dblPercOutras As Double
        Dim dblPercIsentoIPI As Double
        Dim dblPercOutrasIPI As Double
        Dim dblValLiquido As Double
        ' Share of the current item in the product total, between 0 and 1. It keeps its previous
        ' value (0 at start) when the product total is zero.
        Dim dblPorcProdTotal As Double
        Dim i As Integer
        ' Frete
        Dim dblValTotFrete As Double
        ' Running remainder of freight still to be handed out. It starts at the note total and
        ' shrinks by each item's portion, so the last item absorbs the rounding difference;
        ' dblTotSeguro and dblTotDespAcess play the same role for insurance and expenses.
        Dim dblTotFrete As Double
        ' Scratch values for the charge being processed. Despite the freight names they are reused
        ' for insurance and accessory expenses too, and they are zeroed between charges so one
        ' charge's figures never leak into another charge's item fields.
        Dim dblValBFreteICMS As Double
        Dim dblValFreteICMS As Double
        Dim dblValFreteIsento As Double
        Dim dblValFreteOutras As Double
        Dim dblValBFreteIPI As Double
        Dim dblValFreteIPI As Double
        Dim dblValFreteIsentoIPI As Double
        Dim dblValFreteOutrasIPI As Double
        ' Seguro
        Dim dblTotSeguro As Double
        ' Despesas Acessórias
        Dim dblTotDespAcess As Double
        ' Pis Cofins
        Dim dblValTotalBasePIS As Double
        ' Per-item PIS/COFINS base and credit, loaded from the item so
        ' NFCalcularPisCofinsCreditoFrete can add the freight share and hand back the item's new
        ' values.
        Dim dblValTotalBaseCofins As Double
        Dim dblValTotalPIS As Double
        Dim dblValTotalCofins As Double

        Try

            ' Only these totals are reset. dblValDesconto, dblBaseIPI, dblValIsentosIPI and
            ' dblValOutrasIPI are not, so the first loop adds onto whatever the caller passes in
            ' for them.
            dblTotalProduto = 0
            dblBaseICMS = 0
            dblValICMS = 0
            dblValIPI = 0
            dblValIsentosICMS = 0
            dblValOutrasICMS = 0
            dblBaseICMSsub = 0
            dblValICMSsub = 0
            dblValBasePis = 0
            dblValPIS = 0
            dblValBaseCofins = 0
            dblValCOFINS = 0
            ' Freight total is rebuilt from the items' own freight, so any value passed in by the
            ' caller is discarded.
            dblValFrete = 0
            dblValICMSDest = 0
            dblValIcmsDiferidoTot = 0

            ' First pass: note totals are plain sums of the item fields as they stand before this
            ' call rewrites them. Product ICMS is not summed here; the second pass recomputes each
            ' item's ICMS and adds it.
            For i = 0 To DtoNotaFiscalEntrada.TotalItensProduto() - 1

                dblTotalProduto = dblTotalProduto + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValTotProd_infep)
                dblValDesconto = dblValDesconto + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValDesconto_infep)
                dblValFrete = dblValFrete + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValFrete_infep)
                dblBaseIPI = dblBaseIPI + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBaseIPI_infep)
                dblValIPI = dblValIPI + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIpi_infep)
                dblValIsentosICMS = dblValIsentosICMS + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIsenta_infep)
                dblValOutrasICMS = dblValOutrasICMS + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValOutras_infep)
                dblValIsentosIPI = dblValIsentosIPI + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIsentaIPI_infep)
                dblValOutrasIPI = dblValOutrasIPI + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValOutrasIPI_infep)
                dblBaseICMSsub = dblBaseICMSsub + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBaseICMSSub_infep)
                dblValICMSsub = dblValICMSsub + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValICMSSub_infep)
                dblValBasePis = dblValBasePis + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBasePisCredito_infep)
                dblValPIS = dblValPIS + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValPisCredito_infep)
                dblValBaseCofins = dblValBaseCofins + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBaseCofinsCredito_infep)
                dblValCOFINS = dblValCOFINS + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValCofinsCredito_infep)

            Next

            ' Remainders for the three charges start at their note totals. Freight starts from the
            ' sum just built, so without proportional allocation its remainder only absorbs
            ' rounding.
            dblTotFrete = dblValFrete
            dblTotSeguro = dblValSeguro
            dblTotDespAcess = dblValDespAcess

            For i = 0 To DtoNotaFiscalEntrada.TotalItensProduto - 1

                ' Guards the division: with no product value, dblPorcProdTotal stays 0, every item
                ' gets a zero share and the whole charge lands on the last item through the
                ' remainder step. Example: insurance 50 with product total 0 gives 0 to each item
                ' and 50 to the last.
                If dblTotalProduto > 0 Then
                    dblPorcProdTotal = (Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValTotProd_infep) / dblTotalProduto)
                End If

                ' Fractions used to split the untaxed part of each charge between ICMS other and
                ' exempt, in the ratio the item already has, rounded to two places. Example:
                ' exempt 30 and other 70 give 0.30 and 0.70. With neither present, everything goes
                ' to other.
                If DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIsenta_infep + DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValOutras_infep > 0 Then
                    dblPercOutras = ArredN(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValOutras_infep / (DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIsenta_infep + DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValOutras_infep), 2)
                    dblPercIsento = ArredN(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIsenta_infep / (DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIsenta_infep + DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValOutras_infep), 2)
                Else
                    dblPercOutras = 1
                    dblPercIsento = 0
                End If
                ' Same split for IPI, taken from the item's IPI exempt and other amounts.
                If DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIsentaIPI_infep + DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValOutrasIPI_infep > 0 Then
                    dblPercOutrasIPI = ArredN(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValOutrasIPI_infep / (DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIsentaIPI_infep + DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValOutrasIPI_infep), 2)
                    dblPercIsentoIPI = ArredN(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIsentaIPI_infep / (DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIsentaIPI_infep + DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValOutrasIPI_infep), 2)
                Else
                    dblPercOutrasIPI = 1
                    dblPercIsentoIPI = 0
                End If

                ' Clears the freight scratch values so a switched-off charge leaves zeros on the
                ' item.
                dblValTotFrete = 0
                dblValBFreteICMS = 0
                dblValBFreteIPI = 0
                dblValFreteICMS = 0
                dblValFreteIPI = 0
                dblValFreteOutras = 0
                dblValFreteIsentoIPI = 0
                dblValFreteIsento = 0
                dblValFreteOutrasIPI = 0

                ' Item's current PIS/COFINS figures, which the freight helper updates in place
                ' when blnSomarFrete is set.
                dblValTotalBasePIS = Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBasePisCredito_infep)
                dblValTotalBaseCofins = Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBaseCofinsCredito_infep)
                dblValTotalPIS = Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValPisCredito_infep)
                dblValTotalCofins = Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValCofinsCredito_infep)

                ' Proportional mode recomputes the item's freight as its share of the note
                ' freight; otherwise the freight already stored on the item is kept. Example:
                ' freight 100 over items worth 600 and 400 gives 60.00 and 40.00.
                If blnCalcularProporcaoPorItem Then
                    dblValTotFrete = ArredN(dblValFrete * dblPorcProdTotal, 2)
                Else
                    dblValTotFrete = Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValFrete_infep)
                End If

                ' Freight is taxed and split only when blnSomaFreteNF is set. Without it, the item
                ' keeps its freight amount but every freight tax field is written as zero.
                If blnSomaFreteNF Then

                    ' Tracks what is left to allocate after this item, rounded to cents.
                    dblTotFrete = ArredN(dblTotFrete - dblValTotFrete, 2)

                    ' On the last item, any leftover (positive or negative) is added so the item
                    ' portions sum exactly to the note total. Example: 100 in three equal shares
                    ' gives 33.33, 33.33, then 33.33 plus the 0.01 left, so 33.34.
                    If i = DtoNotaFiscalEntrada.TotalItensProduto - 1 Then
                        If Dbl(Format$(dblTotFrete, "")) <> 0 Then dblValTotFrete = ArredN(dblValTotFrete + dblTotFrete, 2)
                    End If

                    'UPGRADE_WARNING: O método NFValorBaseICMSProduto possui configurações padrão não reconhecidas em Visual Basic .NET. Clique em for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="927AF274-940F-404E-A76D-99B602EA1300"'
                    If blnIncideICMSFrete = True Then
                        ' ICMS on the freight portion. The base comes from NFValorBaseICMSProduto
                        ' with the item's reduction percentage, and the tax is base times the
                        ' item's ICMS rate, rounded to cents; both go into the note totals.
                        ' Example: base 40.00 at 18% gives 7.20.
                        dblValBFreteICMS = NFValorBaseICMSProduto(dblValTotFrete, DtoNotaFiscalEntrada.RetornarListaItensProduto(i).PorcReduc_Infep, 0, 0, False)
                        dblValFreteICMS = ArredN(dblValBFreteICMS * (Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).PorcICMS_Infep) / 100), 2)
                        dblValICMS = dblValICMS + dblValFreteICMS
                        dblBaseICMS = dblBaseICMS + dblValBFreteICMS
                    End If
                    If blnIncideIPIFrete = True Then
                        ' IPI on freight follows the same pattern, using the item's IPI reduction
                        ' and rate.
                        dblValBFreteIPI = NFValorBaseIPIProduto(dblValTotFrete, DtoNotaFiscalEntrada.RetornarListaItensProduto(i).PorcReducIPI_infep, False)
                        dblValFreteIPI = ArredN(dblValBFreteIPI * (Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).PorcIPI_Infep) / 100), 2)
                        dblValIPI = dblValIPI + dblValFreteIPI
                        dblBaseIPI = dblBaseIPI + dblValBFreteIPI
                    End If

                    ' The part of the freight outside the ICMS base is split into other and exempt
                    ' using the item's fractions, each rounded separately. When ICMS does not
                    ' apply the base is 0 and the whole portion is split. Example: freight 40 with
                    ' fractions 0.70 and 0.30 gives 28.00 other and 12.00 exempt.
                    dblValFreteOutras = ArredN((dblValTotFrete - dblValBFreteICMS) * dblPercOutras, 2)
                    dblValOutrasICMS = dblValOutrasICMS + dblValFreteOutras
                    dblValFreteIsento = ArredN((dblValTotFrete - dblValBFreteICMS) * dblPercIsento, 2)
                    dblValIsentosICMS = dblValIsentosICMS + dblValFreteIsento

                    ' Same split, measured against the IPI base.
                    dblValFreteOutrasIPI = ArredN((dblValTotFrete - dblValBFreteIPI) * dblPercOutrasIPI, 2)
                    dblValOutrasIPI = dblValOutrasIPI + dblValFreteOutrasIPI
                    dblValFreteIsentoIPI = ArredN((dblValTotFrete - dblValBFreteIPI) * dblPercIsentoIPI, 2)
                    dblValIsentosIPI = dblValIsentosIPI + dblValFreteIsentoIPI

                End If

                ' PIS/COFINS credit on freight runs whenever blnSomarFrete is set, independent of
                ' blnSomaFreteNF. It receives the newly allocated freight and the freight still
                ' stored on the item, which is only overwritten afterwards, so this call must stay
                ' before the write-back. It updates both the item figures and the note totals
                ' passed by reference.
                If blnSomarFrete = True Then
                    NFCalcularPisCofinsCreditoFrete(dblValTotFrete, Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValFrete_infep), dblValTotalBasePIS, dblValBasePis, dblValTotalPIS, dblValPIS, dblValTotalBaseCofins, dblValBaseCofins, dblValTotalCofins, dblValCOFINS, Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).PorcPisCredito_infep), Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).PorcCofinsCredito_infep))
                    DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBasePisCredito_infep = dblValTotalBasePIS
                    DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBaseCofinsCredito_infep = dblValTotalBaseCofins
                    DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValPisCredito_infep = dblValTotalPIS
                    DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValCofinsCredito_infep = dblValTotalCofins
                End If

                ' Writes the freight allocation and its taxes onto the item; these per-charge
                ' fields feed the item totals computed at the end of the pass.
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValFrete_infep = dblValTotFrete
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBaseICMSFrete_infep = dblValBFreteICMS
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValICMSFrete_infep = dblValFreteICMS
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValOutrasFrete_infep = dblValFreteOutras
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIsentaFrete_infep = dblValFreteIsento
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBaseIPIFrete_infep = dblValBFreteIPI
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIPIFrete_infep = dblValFreteIPI
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValOutrasIPIFrete_infep = dblValFreteOutrasIPI
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIsentaIPIFrete_infep = dblValFreteIsentoIPI

                ' Resets the scratch values before reusing them for insurance.
                dblValTotFrete = 0
                dblValBFreteICMS = 0
                dblValBFreteIPI = 0
                dblValFreteICMS = 0
                dblValFreteIPI = 0
                dblValFreteOutras = 0
                dblValFreteIsentoIPI = 0
                dblValFreteIsento = 0
                dblValFreteOutrasIPI = 0

                ' Insurance is always allocated by product share, whatever
                ' blnCalcularProporcaoPorItem says, with the same last-item remainder rule; here
                ' dblValTotFrete holds the insurance portion.
                If blnSomaSeguroNF = True Then

                    dblValTotFrete = ArredN(dblValSeguro * dblPorcProdTotal, 2)
                    dblTotSeguro = ArredN(dblTotSeguro - dblValTotFrete, 2)

                    If i = DtoNotaFiscalEntrada.TotalItensProduto - 1 Then
                        If Dbl(Format$(dblTotSeguro, "")) <> 0 Then dblValTotFrete = ArredN(dblValTotFrete + dblTotSeguro, 2)
                    End If

                    'UPGRADE_WARNING: O método NFValorBaseICMSProduto possui configurações padrão não reconhecidas em Visual Basic .NET. Clique em for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="927AF274-940F-404E-A76D-99B602EA1300"'
                    If blnIncideICMSSeguro = True Then
                        ' Tax and the exempt/other split for insurance mirror the freight block,
                        ' driven by blnIncideICMSSeguro and blnIncideIPISeguro.
                        dblValBFreteICMS = NFValorBaseICMSProduto(dblValTotFrete, DtoNotaFiscalEntrada.RetornarListaItensProduto(i).PorcReduc_Infep, 0, 0, False)
                        dblValFreteICMS = ArredN(dblValBFreteICMS * (Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).PorcICMS_Infep) / 100), 2)
                        dblValICMS = dblValICMS + dblValFreteICMS
                        dblBaseICMS = dblBaseICMS + dblValBFreteICMS
                    End If
                    If blnIncideIPISeguro = True Then
                        dblValBFreteIPI = NFValorBaseIPIProduto(dblValTotFrete, DtoNotaFiscalEntrada.RetornarListaItensProduto(i).PorcReducIPI_infep, False)
                        dblValFreteIPI = ArredN(dblValBFreteIPI * (Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).PorcIPI_Infep) / 100), 2)
                        dblValIPI = dblValIPI + dblValFreteIPI
                        dblBaseIPI = dblBaseIPI + dblValBFreteIPI
                    End If

                    dblValFreteOutras = ArredN((dblValTotFrete - dblValBFreteICMS) * dblPercOutras, 2)
                    dblValOutrasICMS = dblValOutrasICMS + dblValFreteOutras
                    dblValFreteIsento = ArredN((dblValTotFrete - dblValBFreteICMS) * dblPercIsento, 2)
                    dblValIsentosICMS = dblValIsentosICMS + dblValFreteIsento

                    dblValFreteOutrasIPI = ArredN((dblValTotFrete - dblValBFreteIPI) * dblPercOutrasIPI, 2)
                    dblValOutrasIPI = dblValOutrasIPI + dblValFreteOutrasIPI
                    dblValFreteIsentoIPI = ArredN((dblValTotFrete - dblValBFreteIPI) * dblPercIsentoIPI, 2)
                    dblValIsentosIPI = dblValIsentosIPI + dblValFreteIsentoIPI

                End If

                ' When blnSomaSeguroNF is off, every insurance field on the item is written as
                ' zero.
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValSeguro_infep = dblValTotFrete
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBaseICMSSeguro_infep = dblValBFreteICMS
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValICMSSeguro_infep = dblValFreteICMS
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValOutrasSeguro_infep = dblValFreteOutras
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIsentaSeguro_infep = dblValFreteIsento
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBaseIPISeguro_infep = dblValBFreteIPI
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIPISeguro_infep = dblValFreteIPI
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValOutrasIPISeguro_infep = dblValFreteOutrasIPI
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIsentaIPISeguro_infep = dblValFreteIsentoIPI

                ' Resets the scratch values before reusing them for accessory expenses.
                dblValTotFrete = 0
                dblValBFreteICMS = 0
                dblValBFreteIPI = 0
                dblValFreteICMS = 0
                dblValFreteIPI = 0
                dblValFreteOutras = 0
                dblValFreteIsentoIPI = 0
                dblValFreteIsento = 0
                dblValFreteOutrasIPI = 0

                ' Accessory expenses use the same proportional allocation, remainder rule and tax
                ' steps as insurance.
                If blnSomaDespAcessNF = True Then

                    dblValTotFrete = ArredN(dblValDespAcess * dblPorcProdTotal, 2)
                    dblTotDespAcess = ArredN(dblTotDespAcess - dblValTotFrete, 2)

                    If i = DtoNotaFiscalEntrada.TotalItensProduto - 1 Then
                        If Dbl(Format$(dblTotDespAcess, "")) <> 0 Then dblValTotFrete = ArredN(dblValTotFrete + dblTotDespAcess, 2)
                    End If
                    'UPGRADE_WARNING: O método NFValorBaseICMSProduto possui configurações padrão não reconhecidas em Visual Basic .NET. Clique em for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="927AF274-940F-404E-A76D-99B602EA1300"'
                    If blnIncideICMSDespAcess = True Then
                        dblValBFreteICMS = NFValorBaseICMSProduto(dblValTotFrete, DtoNotaFiscalEntrada.RetornarListaItensProduto(i).PorcReduc_Infep, 0, 0, False)
                        dblValFreteICMS = ArredN(dblValBFreteICMS * (Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).PorcICMS_Infep) / 100), 2)
                        dblValICMS = dblValICMS + dblValFreteICMS
                        dblBaseICMS = dblBaseICMS + dblValBFreteICMS
                    End If
                    If blnIncideIPIDespAcess = True Then
                        dblValBFreteIPI = NFValorBaseIPIProduto(dblValTotFrete, DtoNotaFiscalEntrada.RetornarListaItensProduto(i).PorcReducIPI_infep, False)
                        dblValFreteIPI = ArredN(dblValBFreteIPI * (Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).PorcIPI_Infep) / 100), 2)
                        dblValIPI = dblValIPI + dblValFreteIPI
                        dblBaseIPI = dblBaseIPI + dblValBFreteIPI
                    End If

                    dblValFreteOutras = ArredN((dblValTotFrete - dblValBFreteICMS) * dblPercOutras, 2)
                    dblValOutrasICMS = dblValOutrasICMS + dblValFreteOutras
                    dblValFreteIsento = ArredN((dblValTotFrete - dblValBFreteICMS) * dblPercIsento, 2)
                    dblValIsentosICMS = dblValIsentosICMS + dblValFreteIsento

                    dblValFreteOutrasIPI = ArredN((dblValTotFrete - dblValBFreteIPI) * dblPercOutrasIPI, 2)
                    dblValOutrasIPI = dblValOutrasIPI + dblValFreteOutrasIPI
                    dblValFreteIsentoIPI = ArredN((dblValTotFrete - dblValBFreteIPI) * dblPercIsentoIPI, 2)
                    dblValIsentosIPI = dblValIsentosIPI + dblValFreteIsentoIPI

                End If

                ' When blnSomaDespAcessNF is off, these expense fields are all written as zero.
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValDespAcess_infep = dblValTotFrete
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBaseICMSDespAcess_infep = dblValBFreteICMS
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValICMSDespAcess_infep = dblValFreteICMS
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValOutrasDespAcess_infep = dblValFreteOutras
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIsentaDespAcess_infep = dblValFreteIsento
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBaseIPIDespAcess_infep = dblValBFreteIPI
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIPIDespAcess_infep = dblValFreteIPI
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValOutrasIPIDespAcess_infep = dblValFreteOutrasIPI
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIsentaIPIDespAcess_infep = dblValFreteIsentoIPI

                ' Item IPI base and value totals add the product amount to the three charge
                ' portions. They must be set before the ICMS base below, which may include IPI.
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValTotBaseIPI_infep = Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBaseIPI_infep) + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBaseIPIFrete_infep) + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBaseIPISeguro_infep) + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBaseIPIDespAcess_infep)
                ' Next, the item's ICMS base is derived from its net value (quantity, unit price
                ' and discount via NFValorLiqItemProduto) through NFValorBaseICMSProduto. That
                ' call receives IpiIncideICMS_infep and the total IPI stored here, so moving these
                ' totals below it would feed it the previous IPI.
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValTotIPI_infep = Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIpi_infep) + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIPIFrete_infep) + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIPISeguro_infep) + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIPIDespAcess_infep)

                'UPGRADE_WARNING: O método NFValorLiqItemProduto possui configurações padrão não reconhecidas em Visual Basic .NET. Clique em for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="927AF274-940F-404E-A76D-99B602EA1300"'
                dblValLiquido = NFValorLiqItemProduto(Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).Qtde_infep), Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValUnit_infep), Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValDesconto_infep), True, 0)
                'UPGRADE_WARNING: O método NFValorBaseICMSProduto possui configurações padrão não reconhecidas em Visual Basic .NET. Clique em for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="927AF274-940F-404E-A76D-99B602EA1300"'
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBaseIcms_Infep = NFValorBaseICMSProduto(dblValLiquido, Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).PorcReduc_Infep), DtoNotaFiscalEntrada.RetornarListaItensProduto(i).IpiIncideICMS_infep, Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValTotIPI_infep), False)
                ' dblValLiquido is reused to hold the ICMS rate as a fraction. Product ICMS is
                ' base times rate, rounded to cents. Example: base 500 at 12% gives 60.00.
                dblValLiquido = (Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).PorcICMS_Infep) / 100)
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIcmsProd_infep = ArredN(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBaseIcms_Infep * dblValLiquido, 2)

                ' Product ICMS base and value join the note totals, which already hold the charge
                ' ICMS added earlier in this pass.
                dblBaseICMS = dblBaseICMS + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBaseIcms_Infep)
                dblValICMS = dblValICMS + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIcmsProd_infep)

                ' Item totals are the product ICMS base and value plus the freight, insurance and
                ' expense portions written above.
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValTotBaseICMS_infep = Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBaseIcms_Infep) + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBaseICMSFrete_infep) + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBaseICMSSeguro_infep) + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValBaseICMSDespAcess_infep)
                DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValTotICMS_infep = Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValIcmsProd_infep) + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValICMSFrete_infep) + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValICMSSeguro_infep) + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValICMSDespAcess_infep)

            Next

        Catch ex As Exception

            ' Rethrows unchanged so the caller sees the original exception; by then the outputs
            ' and items may be partly updated.
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' When blnDispararChangeValTotFrete is True, spreads the note freight from infoTotalProduto
    ''' over the items against the current product total, recomputes totals through
    ''' CalcularValorTotalProduto and stores infoTotalProduto back on the DTO. The IPI-on-freight
    ''' flag is read from the DTO's own totals object before that object is replaced. On normal exit
    ''' the flag is left True, so passing False skips one recalculation only.
    ''' </summary>
    Private Sub NFCalcularFrete(ByRef DtoNotaFiscalEntrada As DTONotaFiscalEntrada, ByRef infoTotalProduto As NotaFiscalEntTotalProdutoInfo, ByRef blnDispararChangeValTotFrete As Boolean)

        Dim dblValTotProd As Double
        Dim blnExibirErroDistribuirFrete As Boolean

        ' Handed to NFDistribuirFreteProduto and cleared afterwards; this method never reads it.
        blnExibirErroDistribuirFrete = False

        Try

            If blnDispararChangeValTotFrete = True Then

                dblValTotProd = NFValorTotalProduto(DtoNotaFiscalEntrada)

                ' Distribution runs before CalcularValorTotalProduto so the recalculation reads
                ' the freight just placed on the items.
                NFDistribuirFreteProduto(DtoNotaFiscalEntrada, infoTotalProduto.ValFrete_nfetp, dblValTotProd, DtoNotaFiscalEntrada.infoNotaFiscalEntTotalProduto.IncideIPIFrete_nfetp, blnExibirErroDistribuirFrete)
                CalcularValorTotalProduto(DtoNotaFiscalEntrada, infoTotalProduto, False, True, False)

                DtoNotaFiscalEntrada.infoNotaFiscalEntTotalProduto = infoTotalProduto
                blnExibirErroDistribuirFrete = False

            End If

            ' Re-arms the flag for the next call.
            blnDispararChangeValTotFrete = True

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Discount counterpart of NFCalcularFrete. When the flag is set, it spreads infoTotalProduto's
    ''' discount over the items using the current product total and the DTO's IPI-on-discount flag.
    ''' It then recalculates through CalcularValorTotalProduto with a different first argument and
    ''' stores the totals object back. Unlike the freight version, it leaves the flag as passed.
    ''' </summary>
    Private Sub NFCalcularDesconto(ByRef DtoNotaFiscalEntrada As DTONotaFiscalEntrada, ByRef infoTotalProduto As NotaFiscalEntTotalProdutoInfo, ByRef blnDispararChangeValTotDesc As Boolean)

        Dim dblValTotProd As Double
        Dim blnExibirErroDistribuirDesconto As Boolean

        blnExibirErroDistribuirDesconto = False

        Try

            If blnDispararChangeValTotDesc = True Then

                dblValTotProd = NFValorTotalProduto(DtoNotaFiscalEntrada)
                NFDistribuirDescontoProduto(DtoNotaFiscalEntrada, infoTotalProduto.ValDesconto_nfetp, dblValTotProd, DtoNotaFiscalEntrada.infoNotaFiscalEntTotalProduto.IncideIPIDesconto_nfetp, blnExibirErroDistribuirDesconto)
                blnExibirErroDistribuirDesconto = False
                CalcularValorTotalProduto(DtoNotaFiscalEntrada, infoTotalProduto, True, True, False)

                DtoNotaFiscalEntrada.infoNotaFiscalEntTotalProduto = infoTotalProduto

            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Sum of ValTotProd_infep over all items, or 0 when the DTO has no items; it is the product
    ''' total the freight and discount distribution work from.
    ''' </summary>
    Public Function NFValorTotalProduto(ByVal DtoNotaFiscalEntrada As DTONotaFiscalEntrada) As Double

        Dim i As Integer
        Dim dblValor As Double

        Try

            dblValor = 0

            For i = 0 To DtoNotaFiscalEntrada.TotalItensProduto - 1
                dblValor = dblValor + Dbl(DtoNotaFiscalEntrada.RetornarListaItensProduto(i).ValTotProd_infep)
            Next

            NFValorTotalProduto = dblValor

        Catch ex As Exception

            ' Rethrows unchanged so the caller sees the original exception.
            Throw

        End Try

    End Function


End Class
