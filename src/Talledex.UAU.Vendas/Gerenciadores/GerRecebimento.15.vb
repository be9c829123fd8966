' Handles the arithmetic and persistence steps of receiving installments for a sale or a proposal.
' DistribuirParteParcela spreads one paid amount over a list of installments in list order:
' earlier ones are paid in full, and DistribuirValoresNaoRecebidos prorates the installment where
' the money runs out. VerificaChequePredatado uses ContabilizaTotalRecebido to split each
' postdated cheque among the installments, adds compound interest to the cheque DTOs and returns
' the total. GravaNovaParcela and GravaNovaParcelaProposta build a new "P" installment from the
' first installment of the receiving assistant, numbered one above the current maximum read by the
' BuscaUltimo* queries. No state is shared between calls; everything moves through the DTOs passed
' in.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Vendas.DTOs.Recebimento

Namespace Gerenciadores

    Partial Public Class GerRecebimento

#Region "Métodos"

        ' Método que distribui uma parcela pelas suas parcelas
        Public Sub DistribuirParteParcela(ByRef parcelas As List(Of DTORecebimentoParcela), ByVal valorReceber As Double)

            Dim valorReceberAux As Double
            Dim totalRecebido As Double
            Dim DtoParcela As Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoParcela
            Dim valorFinal As Double
            Try

                ' The starting amount is kept because valorReceber is used up installment by
                ' installment, and the final check compares the sum actually assigned against this
                ' original value.
                valorReceberAux = valorReceber

                ' Example: installments of 100, 100 and 100 with 150 to receive. The first is paid
                ' in full and 50 remains; the second gets 50 and is prorated; the third sees 0 and
                ' is zeroed.
                For Each DtoParcela In parcelas

                    If valorReceber > 0 Then

                        ' The test is strict, so an amount exactly equal to the net due takes the
                        ' prorating branch. It receives the same total there, but its components
                        ' are recomputed by DistribuirValoresNaoRecebidos.
                        If DtoParcela.ValorLiquidoReceber < valorReceber Then

                            ' Fully paid installment: every component is booked at its full face
                            ' value.
                            DtoParcela.ValorLiquidoRecebido = DtoParcela.ValorLiquidoReceber
                            DtoParcela.ValorPrincLanc = DtoParcela.ValorPrincipal
                            DtoParcela.ValorJurosParcelaLanc = DtoParcela.ValorJurosParcela
                            DtoParcela.ValorCorrecaoLanc = DtoParcela.ValorCorrecao
                            ' TaxaCorrecaoAcomulada is a multiplier over principal plus interest,
                            ' e.g. (400 + 100) * 1.01 - 500 = 5.00 of accumulated correction.
                            DtoParcela.ValorCorrecaoAcumulada = Math.Round(((DtoParcela.ValorPrincLanc + DtoParcela.ValorJurosParcelaLanc) * DtoParcela.TaxaCorrecaoAcomulada) - _
                                                                                   (DtoParcela.ValorPrincLanc + DtoParcela.ValorJurosParcelaLanc), 2)

                            DtoParcela.ValorMultaLanc = DtoParcela.ValorMulta
                            DtoParcela.ValorJurosAtrasoLanc = DtoParcela.ValorJurosAtraso
                            DtoParcela.ValorCorrAtrasoLanc = DtoParcela.ValorCorrAtraso
                            DtoParcela.ValorTaxaBolLanc = DtoParcela.ValorTaxaBol

                            ' The residue is the part of the non-mandatory correction that exceeds
                            ' the correction actually charged.
                            If DtoParcela.GerarResiduo Then
                                DtoParcela.ValorResiduo = DtoParcela.ValorCorrecaoNObrig - DtoParcela.ValorCorrecao
                            End If

                            DtoParcela.ValorDescAdiantLanc = DtoParcela.ValorDescAdiant
                            DtoParcela.ValorPrincRealReceb = DtoParcela.ValorPrincReal
                            DtoParcela.ValorJurosRealReceb = DtoParcela.ValorJurosReal

                        Else

                            ' Partial installment: it receives whatever is left, and its
                            ' components are scaled down to match.
                            DtoParcela.ValorLiquidoRecebido = valorReceber
                            DtoParcela = DistribuirValoresNaoRecebidos(DtoParcela)

                        End If

                        ' Rounding to cents on each pass keeps the remainder from drifting. Once
                        ' it reaches 0, every later installment goes to the zeroing branch.
                        valorReceber = Math.Round(valorReceber - DtoParcela.ValorLiquidoRecebido, 2)

                        ' Rebuilds the total of the booked components. Accumulated correction
                        ' counts only when AniversarioContrato is set, the same rule the prorating
                        ' code uses.
                        valorFinal = Math.Round(DtoParcela.ValorPrincLanc + DtoParcela.ValorJurosParcelaLanc + _
                                                IIf(DtoParcela.AniversarioContrato, DtoParcela.ValorCorrecaoAcumulada + DtoParcela.ValorCorrecaoLanc, DtoParcela.ValorCorrecaoLanc) + _
                                                DtoParcela.ValorMultaLanc + DtoParcela.ValorJurosAtrasoLanc + DtoParcela.ValorCorrAtrasoLanc + DtoParcela.ValorTaxaBolLanc + _
                                                DtoParcela.ValorAcrescimoLanc - DtoParcela.ValorDescontoLanc - DtoParcela.ValorDescontoImposto, 2)

                        ' Principal absorbs any gap so the components add up exactly to
                        ' ValorLiquidoRecebido. For example, components of 400.03 against 400.00
                        ' received lower the principal by 0.03.
                        DtoParcela.ValorPrincLanc = Math.Round(DtoParcela.ValorPrincLanc - (valorFinal - DtoParcela.ValorLiquidoRecebido), 2)

                        valorFinal = Math.Round(DtoParcela.ValorPrincRealReceb + DtoParcela.ValorJurosRealReceb, 2)
                        ' After this, real principal plus real interest equals booked principal
                        ' plus correction. Real principal becomes PrincLanc + correction -
                        ' JurosRealReceb.
                        DtoParcela.ValorPrincRealReceb = Math.Round(DtoParcela.ValorPrincRealReceb - (valorFinal - (DtoParcela.ValorPrincLanc + _
                                                                           IIf(DtoParcela.AniversarioContrato, DtoParcela.ValorCorrecaoAcumulada + DtoParcela.ValorCorrecaoLanc, DtoParcela.ValorCorrecaoLanc))), 2)

                    Else

                        ' Nothing is left for this installment, so its booked values are cleared.
                        DtoParcela.ValorPrincLanc = 0
                        DtoParcela.ValorJurosParcelaLanc = 0
                        DtoParcela.ValorCorrecaoLanc = 0
                        DtoParcela.ValorMultaLanc = 0
                        DtoParcela.ValorJurosAtrasoLanc = 0
                        DtoParcela.ValorCorrAtrasoLanc = 0
                        DtoParcela.ValorLiquidoRecebido = 0
                        DtoParcela.ValorResiduo = 0
                        DtoParcela.ValorCorrecaoAcumulada = 0
                        DtoParcela.ValorTaxaBolLanc = 0
                        DtoParcela.ValorPrincRealReceb = 0
                        DtoParcela.ValorJurosRealReceb = 0

                    End If

                Next

                'verifico se deu alguma dizima e atribuo para a primeira parcela
                totalRecebido = parcelas.Sum(Function(f) f.ValorLiquidoRecebido)
                ' Any gap between the original amount and the sum assigned goes to the first
                ' installment. Example: 250 over two installments of 100 books 200, and the first
                ' then gets 100 - (200 - 250) = 150. Because parcelas(0) is read here, the list
                ' must be non-empty whenever the amount is non-zero.
                If valorReceberAux <> totalRecebido Then
                    parcelas(0).ValorLiquidoRecebido = Math.Round(parcelas(0).ValorLiquidoRecebido - (totalRecebido - valorReceberAux), 2)
                End If


            Catch ex As Exception

                ' A bare Throw rethrows the caught exception with its original stack trace. The
                ' Try blocks in this file add no handling of their own.
                Throw

            End Try


        End Sub

        ''' <summary>
        ''' Scales every component of a partially paid installment by the share actually received.
        ''' It expects ValorLiquidoRecebido to be set already, and writes the results back onto the
        ''' same DTO it returns.
        ''' </summary>
        Private Function DistribuirValoresNaoRecebidos(ByVal parcela As DTORecebimentoParcela) As DTORecebimentoParcela

            Dim DescImpostos, TaxaBol, FatorDesconto As Double
            Dim ResidCalcRetido, FatorJurReal As Double
            Dim CalculaTaxaBolTotalRecebida As Boolean

            Try

                Dim DtoParcela As Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoParcela

                DtoParcela = parcela

                'DESCONTO DE IMPOSTO
                If parcela.ValorLiquidoRecebido > 0 Then
                    ' The tax discount enters the proration base only when something is received.
                    DescImpostos = parcela.ValorDescontoImposto
                Else
                    DescImpostos = 0
                End If

                Using cfg As Comp.GerConfiguracoesUAU = New Comp.GerConfiguracoesUAU()
                    ' The configuration value is compared case-insensitively and defaults to
                    ' "NÃO". Only "SIM" charges the full boleto fee and removes it from the
                    ' proration base.
                    If cfg.ConsultarConfigGerais("ConfGeral", "WCobrarTxBolTotal", "NÃO").ToUpper.Equals("SIM") Then
                        TaxaBol = parcela.ValorTaxaBol
                        CalculaTaxaBolTotalRecebida = True
                    Else
                        TaxaBol = 0
                    End If
                End Using

                ' FatorDesconto is the unpaid fraction. Example: 1000 due and 400 received, with
                ' no additions, discounts, tax or fee, gives 600 / 1000 = 0.6.
                FatorDesconto = (DtoParcela.ValorLiquidoReceber + DtoParcela.ValorAcrescimoLanc - DtoParcela.ValorDescontoLanc - DtoParcela.ValorDescontoCondicional -
                                parcela.ValorLiquidoRecebido) / (DtoParcela.ValorLiquidoReceber + DescImpostos + 0 - TaxaBol)

                ' The complement of the unpaid fraction. With the example above it is 0.4, and it
                ' scales the advance discount.
                ResidCalcRetido = 1 - FatorDesconto


                DtoParcela.ValorDescAdiantLanc = Math.Round(DtoParcela.ValorDescAdiant * ResidCalcRetido, 2)
                ' Principal net of the cost discount, reduced by the unpaid fraction. For example,
                ' 800 principal at factor 0.6 gives 800 - 480 = 320.
                DtoParcela.ValorPrincLanc = Math.Round(DtoParcela.ValorPrincipal - DtoParcela.ValorDescontoCusta - FatorDesconto * (DtoParcela.ValorPrincipal -
                                                      DtoParcela.ValorDescontoCusta), 2)

                DtoParcela.ValorPrincRealReceb = Math.Round(DtoParcela.ValorPrincReal - DtoParcela.ValorDescontoCusta - FatorDesconto * (DtoParcela.ValorPrincReal -
                                                      DtoParcela.ValorDescontoCusta), 2)
                ' Installment interest is rederived from the prorated principal instead of being
                ' prorated on its own.
                DtoParcela.ValorJurosParcelaLanc = Math.Round(DtoParcela.ValorPrincLanc * DtoParcela.TaxaJuros, 2)

                ' Real interest follows the received share directly. For example, 400 / 1000 of 50
                ' real interest gives 20.00.
                FatorJurReal = Math.Round(DtoParcela.ValorLiquidoRecebido * (DtoParcela.ValorJurosReal / DtoParcela.ValorLiquidoReceber), 2)
                DtoParcela.ValorJurosRealReceb = FatorJurReal

                ' This writes the rate back onto the DTO, so the caller sees TaxaCorrecao as 0
                ' whenever the installment has no correction value.
                If DtoParcela.ValorCorrecao = 0 Then
                    DtoParcela.TaxaCorrecao = 0
                End If

                If DtoParcela.TaxaCorrecao > 0 Then
                    ' TaxaCorrecao is a multiplier. For example, (320 + 30) * 1.02 - 350 = 7.00.
                    DtoParcela.ValorCorrecaoLanc = Math.Round(((DtoParcela.ValorPrincLanc + DtoParcela.ValorJurosParcelaLanc) * DtoParcela.TaxaCorrecao) - (DtoParcela.ValorPrincLanc + DtoParcela.ValorJurosParcelaLanc), 2)
                Else
                    DtoParcela.ValorCorrecaoLanc = 0
                End If

                DtoParcela.ValorCorrecaoAcumulada = Math.Round(((DtoParcela.ValorPrincLanc + DtoParcela.ValorJurosParcelaLanc) * DtoParcela.TaxaCorrecaoAcomulada) - (DtoParcela.ValorPrincLanc + DtoParcela.ValorJurosParcelaLanc), 2)

                ' The order matters. The late-payment correction is built on principal, interest
                ' and correction, and both the fine and the late interest below use it as part of
                ' their base.
                DtoParcela.ValorCorrAtrasoLanc = Math.Round(((DtoParcela.ValorPrincLanc + DtoParcela.ValorJurosParcelaLanc + _
                                                            IIf(DtoParcela.AniversarioContrato, DtoParcela.ValorCorrecaoAcumulada + DtoParcela.ValorCorrecaoLanc, DtoParcela.ValorCorrecaoLanc)) * DtoParcela.TaxaCorrAtraso), 2)

                ' Fine and late interest share the same base: principal, interest, correction and
                ' late-payment correction, each multiplied by its own rate.
                DtoParcela.ValorMultaLanc = Math.Round(((DtoParcela.ValorPrincLanc + DtoParcela.ValorJurosParcelaLanc + _
                                                        IIf(DtoParcela.AniversarioContrato, DtoParcela.ValorCorrecaoAcumulada + DtoParcela.ValorCorrecaoLanc, DtoParcela.ValorCorrecaoLanc) + _
                                                        DtoParcela.ValorCorrAtrasoLanc) * DtoParcela.TaxaMultaAtraso), 2)

                DtoParcela.ValorJurosAtrasoLanc = Math.Round(((DtoParcela.ValorPrincLanc + DtoParcela.ValorJurosParcelaLanc + _
                                                        IIf(DtoParcela.AniversarioContrato, DtoParcela.ValorCorrecaoAcumulada + DtoParcela.ValorCorrecaoLanc, DtoParcela.ValorCorrecaoLanc) + _
                                                        DtoParcela.ValorCorrAtrasoLanc) * DtoParcela.TaxaJurosAtr), 2)

                If CalculaTaxaBolTotalRecebida = True Then
                    DtoParcela.ValorTaxaBolLanc = parcela.ValorTaxaBol
                Else
                    ' Proportional fee; the *100 and /100 cancel out. For example, 400 / 1000 of a
                    ' 5.00 fee gives 2.00.
                    DtoParcela.ValorTaxaBolLanc = Math.Round(((parcela.ValorLiquidoRecebido * 100 / DtoParcela.ValorLiquidoReceber) / 100 * parcela.ValorTaxaBol), 2)
                End If

                If DtoParcela.GerarResiduo Then
                    ' A TaxaCorrecaoNObrig below 1 is read as a rate and turned into a multiplier
                    ' (0.03 becomes 1.03). Otherwise it is used as given. With 350 as the base,
                    ' 0.03 gives 10.50, and subtracting a 7.00 correction leaves 3.50 of residue.
                    Dim valResid As Double = ((DtoParcela.ValorPrincLanc + DtoParcela.ValorJurosParcelaLanc) * IIf(DtoParcela.TaxaCorrecaoNObrig < 1.0, (1 + DtoParcela.TaxaCorrecaoNObrig), DtoParcela.TaxaCorrecaoNObrig)) - (DtoParcela.ValorPrincLanc + DtoParcela.ValorJurosParcelaLanc)
                    DtoParcela.ValorResiduo = Math.Round(valResid - DtoParcela.ValorCorrecaoLanc, 2)
                End If

                Return parcela

            Catch ex As Exception

                Throw

            End Try

        End Function

        ''' <summary>
        ''' Records a new type "P" installment for a sale, due on the assistant's postdated date.
        ''' </summary>
        Public Sub GravaNovaParcela(ByVal DTOAssistenteRecebimento As Talledex.UAU.Vendas.DTOs.Recebimento.DTOAssistenteRecebimento)
            Dim GerVenda As New Comp.GerVenda
            Dim DtoParcela As New Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoParcela
            Dim NumParc As Integer
            Dim NumParcGer As Integer
            Dim DtoParcelaRecebida As New Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoParcela
            Dim GerMeiosRecebimento As New GerMeiosRecebimento

            Try

                ' The new installment starts from Clone of the first installment. The fields set
                ' below override what it carries, and Parcelas must hold at least one item.
                DtoParcelaRecebida = DTOAssistenteRecebimento.Parcelas(0).Clone()

                ' When the installment is being split, the new record keeps the original
                ' installment number. Otherwise it takes the next free number among open and
                ' received "P" installments.
                If DTOAssistenteRecebimento.QuebraParcela Then
                    NumParc = DtoParcelaRecebida.NumParc
                Else
                    NumParc = BuscaUltimoNumParcela(DTOAssistenteRecebimento.Empresa, DtoParcelaRecebida.Obra, DtoParcelaRecebida.NumVenda, "P")
                    NumParc = NumParc + 1
                End If

                ' The general installment number is always taken as one above the current maximum,
                ' even when splitting.
                NumParcGer = GerVenda.BuscaUltimoNumParcGer(DtoParcelaRecebida.NumVenda, DtoParcelaRecebida.Obra, DTOAssistenteRecebimento.Empresa)
                NumParcGer = NumParcGer + 1

                ' TipoParc must be set before RetornarMeioDeRecebimentoPadraoDaParcela, which
                ' receives it.
                DtoParcelaRecebida.TipoParc = "P"
                DtoParcelaRecebida.NumParc = NumParc
                DtoParcelaRecebida.NumParcGer = NumParcGer
                ' Both due date and extension date take the postdated date, so the installment
                ' starts with no extension.
                DtoParcelaRecebida.DataVencimento = DTOAssistenteRecebimento.DataParcelaPreDatada
                DtoParcelaRecebida.DataProrrogacao = DTOAssistenteRecebimento.DataParcelaPreDatada
                DtoParcelaRecebida.ValorTaxaBol = 0

                DtoParcelaRecebida.MeioPreferencial = GerMeiosRecebimento.RetornarMeioDeRecebimentoPadraoDaParcela(DTOAssistenteRecebimento.Empresa, DtoParcelaRecebida.Obra, DtoParcelaRecebida.TipoParc)

                ' The postdated interest goes along to the write as a separate argument.
                GravarParcelaContasReceber(DTOAssistenteRecebimento.Empresa, DtoParcelaRecebida, DTOAssistenteRecebimento.ValorJurosPreDatado)

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Same construction as GravaNovaParcela but for proposals. Numbers come from
        ''' PropostaParcela, no preferred payment method is looked up, and the write goes to
        ''' GravarParcelaProposta.
        ''' </summary>
        Public Sub GravaNovaParcelaProposta(ByVal DTOAssistenteRecebimento As Talledex.UAU.Vendas.DTOs.Recebimento.DTOAssistenteRecebimento)
            Dim GerVenda As New Comp.GerVenda
            Dim DtoParcela As New Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoParcela
            Dim NumParc As Integer
            Dim NumParcGer As Integer
            Dim DtoParcelaRecebida As New Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoParcela

            Try

                DtoParcelaRecebida = DTOAssistenteRecebimento.Parcelas(0).Clone()


                If DTOAssistenteRecebimento.QuebraParcela Then
                    NumParc = DtoParcelaRecebida.NumParc
                Else
                    ' For proposals, NumVenda carries the proposal number used for the lookup.
                    NumParc = BuscaUltimoNumParcelaProposta(DtoParcelaRecebida.NumVenda, "P")
                    NumParc = NumParc + 1
                End If

                NumParcGer = BuscaUltimoNumParcGerProposta(DtoParcelaRecebida.NumVenda)
                NumParcGer = NumParcGer + 1

                DtoParcelaRecebida.TipoParc = "P"
                DtoParcelaRecebida.NumParc = NumParc
                DtoParcelaRecebida.NumParcGer = NumParcGer
                DtoParcelaRecebida.DataVencimento = DTOAssistenteRecebimento.DataParcelaPreDatada
                DtoParcelaRecebida.DataProrrogacao = DTOAssistenteRecebimento.DataParcelaPreDatada
                DtoParcelaRecebida.ValorTaxaBol = 0

                GravarParcelaProposta(DTOAssistenteRecebimento.Empresa, DtoParcelaRecebida, DTOAssistenteRecebimento.ValorJurosPreDatado)


            Catch ex As Exception
                Throw
            End Try

        End Sub


        ''' <summary>
        ''' Computes the interest due for postdated cheques and adds it to each cheque DTO. It
        ''' returns the total interest, or 0 when no cheque is dated after its base date.
        ''' </summary>
        Public Function VerificaChequePredatado(ByVal DTOAssistenteRecebimento As DTOAssistenteRecebimento, ByRef dtoFormaPagamento As DTOFormaPagamento) As Double

            Dim DtoParcela As DTORecebimentoParcela
            Dim DtoCheque As DTOCheque
            Dim TotalPago As Double = 0
            Dim ValorDesconto As Double = 0
            Dim DiasAntecipados As Integer = 0
            Dim DataReceb As Date
            Dim PercentCheque As Double = 0
            Dim Juros As Double = 0
            Dim JurosTotal As Double = 0
            Dim RetencaoCheque As Double = 0
            Dim JurosAtrasoAux As Double = 0
            Dim TipoValorJurosPredatado As Integer = 0

            Try

                ' This total is the divisor for each installment's share. With a zero total, the
                ' Double division yields Infinity or NaN rather than an exception.
                TotalPago = ContabilizaTotalRecebido(dtoFormaPagamento)

                For Each DtoParcela In DTOAssistenteRecebimento.Parcelas

                    'Verifica qual data utilizar. Se menor que a de vencimento ou maior
                    DiasAntecipados = DateDiff(DateInterval.Day, DtoParcela.DataVencimento, DTOAssistenteRecebimento.DataRecebimento)

                    ' The base date is the earlier of the due date and the receipt date, so an
                    ' overdue installment counts its cheque days from the due date.
                    If DiasAntecipados > 0 Then
                        DataReceb = DtoParcela.DataVencimento
                    Else
                        DataReceb = DTOAssistenteRecebimento.DataRecebimento
                    End If


                    ' The installment's share of everything paid. For example, 500 due against
                    ' 1000 paid gives 0.5 of each cheque.
                    PercentCheque = DtoParcela.ValorLiquidoReceber / TotalPago
                    JurosAtrasoAux = DtoParcela.TaxaJurosAtr

                    For Each DtoCheque In dtoFormaPagamento.Cheques
                        ' verifica os dias entre o recebimento e o predatado do cheque
                        DiasAntecipados = DateDiff(DateInterval.Day, DataReceb, DtoCheque.Predatado)

                        ' se o cheque foi predatado
                        If DiasAntecipados > 0 Then

                            ' verifica os dias entre o recebimento e o vencimento do cheque
                            DiasAntecipados = (DtoCheque.Predatado - DataReceb).TotalDays

                            ' Compound daily interest at the late-interest rate on the
                            ' installment's share of the cheque. For example, 1000 * 0.5 at 0.001
                            ' over 30 days gives 500 * (1.001^30 - 1) ≈ 15.22. On the line above,
                            ' TotalDays is converted to Integer, so fractional days are rounded.
                            Juros = Math.Round(DtoCheque.Valor * PercentCheque * ((1 + JurosAtrasoAux) ^ DiasAntecipados) - DtoCheque.Valor * PercentCheque, 2)

                            If RetencaoCheque < Juros Then
                                RetencaoCheque = Juros
                            End If


                            ' The same interest is added both as a ceded discount and as a ceded
                            ' addition. It accumulates across installments, since each one adds
                            ' its own share.
                            DtoCheque.ValorDescontoCedido += Juros
                            DtoCheque.ValorAcrescimoCedido += Juros

                            JurosTotal += Juros
                            ' When several cheques carry interest, the type of the last one
                            ' processed is the one passed on.
                            TipoValorJurosPredatado = DtoCheque.TipoValorJurosPredatado

                        End If

                    Next

                Next

                ' Se existir juros
                If JurosTotal > 0 Then
                    ' Only a positive total triggers AtualizarValoresChequePre. The return value
                    ' is this total.
                    ValorDesconto = JurosTotal
                    AtualizarValoresChequePre(DTOAssistenteRecebimento, TipoValorJurosPredatado)
                End If

                Return ValorDesconto

            Catch ex As Exception

                Throw

            End Try

        End Function

        ''' <summary>
        ''' Adds up the values of cheques, goods, cash and electronic credits. All four collections
        ''' must be non-null, because Count is read on each one.
        ''' </summary>
        Public Function ContabilizaTotalRecebido(ByVal dtoFormaPagamento As DTOFormaPagamento) As Double

            Dim ValorPago As Double = 0

            Try

                If dtoFormaPagamento.Cheques.Count > 0 Then
                    For Each dtoCheque As DTOCheque In dtoFormaPagamento.Cheques
                        ValorPago += dtoCheque.Valor
                    Next
                End If

                If dtoFormaPagamento.Bens.Count > 0 Then
                    For Each dtoBens As DTOBens In dtoFormaPagamento.Bens
                        ValorPago += dtoBens.Valor
                    Next
                End If

                If dtoFormaPagamento.Dinheiro.Count > 0 Then
                    For Each dtoDinheiro As DTODinheiro In dtoFormaPagamento.Dinheiro
                        ValorPago += dtoDinheiro.Valor
                    Next
                End If

                If dtoFormaPagamento.CredEletro.Count > 0 Then
                    For Each dtoCredEletro As DTOCreditoEletronico In dtoFormaPagamento.CredEletro
                        ValorPago += dtoCredEletro.Valor
                    Next
                End If

                Return ValorPago

            Catch ex As Exception

                Throw

            End Try
        End Function

        ''' <summary>
        ''' Returns the highest installment number of a type for a sale, looking at both open and
        ''' received installments, or 0 when none exist.
        ''' </summary>
        Public Function BuscaUltimoNumParcela(ByVal empresa As Integer, ByVal obra As String, ByVal numVenda As Integer, ByVal tipo As String) As Integer

            Dim RsRecordset As Recordset
            Dim SQL As New StringBuilder
            Dim BusEntity As New SqlClientEntity
            Dim NumParc As Integer = 0

            Try

                ' The inner query takes the maximum from each table, and the outer query takes the
                ' larger of the two. For example, open 5 and received 7 return 7. The outer MAX
                ' over no rows gives NULL, which COALESCE turns into 0.
                SQL.Append(" SELECT COALESCE(MAX(MaxNumParc), 0) AS MaxNumParc FROM ( ")
                SQL.Append("     SELECT COALESCE(MAX(NumParc_Prc), 0) AS MaxNumParc")
                SQL.Append("     FROM ContasReceber")
                SQL.Append("     WHERE ContasReceber.NumVend_Prc = " & numVenda)
                ' Single quotes in obra and tipo are doubled so the values stay inside the SQL
                ' string literals.
                SQL.Append(" And ContasReceber.Obra_Prc = '" & Replace(obra, "'", "''") & "'")
                SQL.Append("        AND ContasReceber.Empresa_Prc = " & empresa)
                SQL.Append("        AND ContasReceber.Tipo_Prc = '" & Replace(tipo, "'", "''") & "'")
                SQL.Append(" UNION ")
                SQL.Append("     SELECT COALESCE(MAX(NumParc_Rec), 0) AS MaxNumParc")
                SQL.Append("     FROM Recebidas")
                SQL.Append("     WHERE Recebidas.NumVend_Rec = " & numVenda)
                SQL.Append("       AND Recebidas.Obra_Rec = '" & Replace(obra, "'", "''") & "'")
                SQL.Append("       AND Recebidas.Empresa_rec = " & empresa)
                SQL.Append("       AND Recebidas.Tipo_Rec =  '" & Replace(tipo, "'", "''") & "'")
                SQL.Append("              ) AS Contas ")
                ' Drops the zero produced when one table has no rows, so it cannot compete in the
                ' outer MAX.
                SQL.Append(" WHERE Contas.MaxNumParc IS NOT NULL ")
                SQL.Append(" AND Contas.MaxNumParc <> 0")

                RsRecordset = BusEntity.ExecuteSql(SQL.ToString())

                ' The aggregate query always returns one row, so BOF is normally false and the
                ' value is read.
                If RsRecordset.BOF = False Then
                    NumParc = RsRecordset.Fields("MaxNumParc").Value
                End If

                Return NumParc

            Catch ex As Exception

                Throw

            End Try

        End Function

        ''' <summary>
        ''' Highest installment number of a type within a proposal, or 0 when it has none.
        ''' </summary>
        Public Function BuscaUltimoNumParcelaProposta(ByVal numProposta As Integer, ByVal tipo As String) As Integer

            Dim RsRecordset As Recordset
            Dim SQL As New StringBuilder
            Dim BusEntity As New SqlClientEntity
            Dim NumParc As Integer = 0

            Try

                SQL.Append("     SELECT COALESCE(MAX(NumParc_ppar), 0) AS MaxNumParc")
                SQL.Append("     FROM PropostaParcela")
                SQL.Append("     WHERE PropostaParcela.NumProp_ppar = " & numProposta)
                SQL.Append("        AND PropostaParcela.Tipo_pPar = '" & Replace(tipo, "'", "''") & "'")


                RsRecordset = BusEntity.ExecuteSql(SQL.ToString())

                If RsRecordset.BOF = False Then
                    NumParc = RsRecordset.Fields("MaxNumParc").Value
                End If

                Return NumParc

            Catch ex As Exception

                Throw

            End Try

        End Function

        ''' <summary>
        ''' Highest general installment number within a proposal across all types, or 0 when it has
        ''' none.
        ''' </summary>
        Public Function BuscaUltimoNumParcGerProposta(ByVal numProposta As Integer) As Integer

            Dim RsRecordset As Recordset
            Dim SQL As New StringBuilder
            Dim BusEntity As New SqlClientEntity
            Dim NumParcGer As Integer = 0

            Try

                SQL.Append("     SELECT COALESCE(MAX(NumParcGer_ppar), 0) AS MaxNumParcGer")
                SQL.Append("     FROM PropostaParcela")
                SQL.Append("     WHERE PropostaParcela.NumProp_ppar = " & numProposta)

                RsRecordset = BusEntity.ExecuteSql(SQL.ToString())

                If RsRecordset.BOF = False Then
                    NumParcGer = RsRecordset.Fields("MaxNumParcGer").Value
                End If

                Return NumParcGer

            Catch ex As Exception
                Throw
            End Try

        End Function

        Private Sub AtualizarValoresChequePre(ByVal DTOAssistenteRecebimento As DTOAssistenteRecebimento, tipoValorJurPre As Integer)

            Dim DtoParcela As DTORecebimentoParcela
            Try

                Select Case tipoValorJurPre
                    Case EnumeradoresVenda.TipoValorJurosPredatado.Principal

                    Case EnumeradoresVenda.TipoValorJurosPredatado.Total

                    Case EnumeradoresVenda.TipoValorJurosPredatado.PrincipalCorreçao

                End Select

                For Each DtoParcela In DTOAssistenteRecebimento.Parcelas


                    If DTOAssistenteRecebimento.TipoRecebimento <> EnumeradoresVenda.TipoRecebimento.ParteParcelas Then
                        If DTOAssistenteRecebimento.TipoRecebimento = EnumeradoresVenda.TipoRecebimento.TotalResiduo Then


                        End If
                    End If
                Next

                If DTOAssistenteRecebimento.TipoRecebimento = EnumeradoresVenda.TipoRecebimento.ParteParcelas Or DTOAssistenteRecebimento.TipoRecebimento = EnumeradoresVenda.TipoRecebimento.TotalResiduo Then

                End If

            Catch ex As Exception

                Throw

            End Try

        End Sub

#End Region

    End Class
End Namespace
