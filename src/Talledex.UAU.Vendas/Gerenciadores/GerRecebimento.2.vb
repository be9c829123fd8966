' Turns rows of readjusted installments into receipt DTOs and normalizes the payment data of a
' receipt before use. PreencheDTORecebimentoParcelas copies each row's columns into a
' DTORecebimentoParcela, fills defaults for some nullable columns, and applies a conditional
' discount when the receipt date allows it. It also picks where each installment's CAP fields come
' from, based on the receipt origin and the sale type. CorrigePreenchimentoFormaPgto renumbers
' every payment collection from 1 and rounds its values to two decimals.
' AjustaValoresRecebimentoWebservice calls it first, then rounds the summary amounts and clears
' each installment's discount.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports Talledex.UAU.Vendas.DTOs.Recebimento


Namespace Gerenciadores
Partial Public Class GerRecebimento

    ''' <summary>
    ''' Produces one DTO per row, in row order. The table must carry every column named below,
    ''' because DataRow.Item throws for a missing column. Columns read without an IsDBNull check
    ''' must hold non-null values, or the implicit conversion fails. Any exception is rethrown to
    ''' the caller unchanged.
    ''' </summary>
    Private Function PreencheDTORecebimentoParcelas(ParcelasReajSele As DataTable, obraFiscal As String, novaDataVenc As Date, dataCalculo As Date,
                                               dataRecebimento As Date, origemRecebimento As OrigemRecebimento) As List(Of DTORecebimentoParcela)
        Dim lDtoParcelas As New List(Of DTORecebimentoParcela)
        ' These two are used only when origemRecebimento is nonzero. dadosPropVenda is overwritten
        ' on each such row, so it never carries data from one installment to the next.
        Dim propVenda As New GerPropostaVenda
        Dim dadosPropVenda As New PropostaVenda

        Try
            For Each drParcela As DataRow In ParcelasReajSele.Rows
                Dim dtoParcela As New DTORecebimentoParcela

                With dtoParcela
                    .NumParc = drParcela.Item("NumParc_Prc")
                    .NumParcGer = drParcela.Item("NumParcGer_Prc")
                    .Obra = drParcela.Item("Obra_Prc")
                    .NumVenda = drParcela.Item("NumVend_prc")
                    .TipoParc = drParcela.Item("Tipo_Prc")
                    .ValorPrincipal = drParcela.Item("Valor_Prc")
                    .StatusParc = drParcela.Item("Status_Prc")
                    .ValorCorrecao = drParcela.Item("vlrCorrecao")
                    .TaxaCorrecao = drParcela.Item("txCorrecao")
                    .ValorCorrecaoNObrig = drParcela.Item("vlrCorrecaoNObrig")
                    .TaxaCorrecaoNObrig = drParcela.Item("txCorrecaoNObrig")
                    .ValorJurosParcela = drParcela.Item("vlrJurosParcela")
                    .ValorMulta = drParcela.Item("ValorMulta")
                    .ValorMultaResiduo = drParcela.Item("vlrMultaResiduo")
                    .TaxaMultaAtraso = drParcela.Item("txMulta")
                    .ValorJurosAtraso = drParcela.Item("vlrJurosAtraso")
                    .ValorJurosAtrasoResiduo = drParcela.Item("vlrJurosAtraResiduo")
                    .ValorLiquidoReceber = drParcela.Item("ValorReaj")
                    .DataVencimento = drParcela.Item("Data_Prc")
                    .DataParc = drParcela.Item("DtParc_prc")
                    .TaxaJurosAtr = drParcela.Item("txJurosAtra")
                    .TaxaJuros = drParcela.Item("txJuros")
                    ' A Date cannot be null, so Nothing here means the default Date value. Passing
                    ' that keeps each row's own due date. Any other date becomes the new due date
                    ' of every installment in the table.
                    If novaDataVenc = Nothing Then
                        .DataVencimentoNova = drParcela.Item("Data_Prc")
                    Else
                        .DataVencimentoNova = novaDataVenc
                    End If
                    .ValorResiduo = drParcela.Item("vlrResiduo")
                    .IdxReaj = drParcela.Item("IdxReaj_Prc")
                    .DataIdxParc = drParcela.Item("DtIdxParc_Prc")
                    .CodCliente = drParcela.Item("Cliente_Prc")
                    .ObraFiscal = obraFiscal
                    .OrigemParc = drParcela.Item("Origem_Prc")
                    .PrimeiraTaxaJurosParc = drParcela.Item("JurosParc_Prc")
                    .DataProrrogacao = drParcela.Item("DataPror_Prc")
                    .FrequenciaParc = drParcela.Item("ComoParc_Prc")
                    .TipoAmortizacao = drParcela.Item("AmortParc_Prc")
                    .BeginEnd = drParcela.Item("BegEndParc_Prc")
                    .TotalParc = drParcela.Item("TotParc_Prc")
                    .DataPrimeiraJuros = drParcela.Item("DtJurParc_Prc")
                    .ValorResiduoGerado = drParcela.Item("ValorResiduo_Prc") ' Valor jah existe... Processos que carregam valores atraves do try update do sistema, como contratos,não sao necessarios calculá-lo
                    ' Only the exact SimNao.Nao value yields False; any other stored value turns
                    ' residue generation on.
                    .GerarResiduo = IIf(drParcela.Item("GerarResiduo_Ven") = SimNao.Nao, False, True)
                    .DataBaseResiduo = CDate(drParcela.Item("DataBaseResiduo_Ven"))
                    .GrupoIdxParc = drParcela.Item("GrupoIdx_Prc")
                    .GrupoParc = drParcela.Item("GrupoParc_Prc")
                    .DataCalcReaj = dataCalculo
                    .ValorCorrAtraso = drParcela.Item("vlrCorrecaoAtra")
                    .TaxaCorrAtraso = drParcela.Item("txCorrecaoAtra")
                    .ValorCorrecaoAcumulada = drParcela.Item("vlrCorrecaoEmb")
                    .TaxaCorrecaoAcomulada = drParcela.Item("txCorrecaoEmb")
                    .PeriodoAniversContrato = drParcela.Item("PeriodoAniversContr")
                    .AniversarioContrato = CBool(drParcela.Item("AniversarioContr_Ven"))
                    .ValorTaxaBol = drParcela.Item("vlrTxBoleto")
                    ' For other installment types NumTipoCusta keeps the DTO's default value.
                    If .TipoParc = "1" Then 'Caso a parcela seja de custa, pega seu número de custa
                        .NumTipoCusta = drParcela.Item("NumCtp_prc")
                    End If
                    .OrigemCusta = drParcela.Item("OrigemCusta_prc")
                    .CobrarMulta = drParcela.Item("CobrarMulta_prc")
                    .CobrarJurosAtraso = drParcela.Item("CobrarJurosAtr_prc")
                    .CobrarTaxaAdmin = drParcela.Item("CobrarTxAdm_prc")
                    .CobrarImposto = drParcela.Item("CobrarImposto_prc")
                    .CobrarCorrecao = drParcela.Item("CobrarCorrecao_prc")
                    .CobrarCPMF = drParcela.Item("CobrarCPMF_prc")
                    .RepassarLocador = drParcela.Item("RepassarLocador_prc")
                    .ValorDescontoCusta = drParcela.Item("ValDescontoCusta_prc")
                    .ValorDescontoImposto = drParcela.Item("ValDescontoImposto_prc")
                    ' A null attachment column is stored as -1, so later code can tell it apart
                    ' from a real value.
                    If IsDBNull(drParcela.Item("Anexos_Prc")) Then
                        .Anexos = -1
                    Else
                        .Anexos = drParcela.Item("Anexos_Prc")
                    End If
                    .TotalParcGeral = CInt(drParcela.Item("TotParcGrupo_prc"))
                    .DataCadastro = drParcela.Item("DataCad_Prc")
                    ' CByte throws an OverflowException if the stored value is outside 0 to 255.
                    .DataJurosComJuros = CByte(drParcela.Item("DtJurosComJuros_Prc"))
                    .Observacao = drParcela.Item("Obs_Prc").ToString()
                    .PeriodoMesReajuste = drParcela.Item("PeriodoMesReajuste_ven")
                    .ValorDescAdiant = drParcela.Item("vlrDescAdiantamento")

                    ' When this column is null, NumPadraoCob keeps its DTO default. The same
                    ' applies to PorcSegJuros, DataSegJuros and TipoSeguro below.
                    If Not IsDBNull(drParcela.Item("NumPcb_prc")) Then
                        .NumPadraoCob = drParcela.Item("NumPcb_prc")
                    End If
                    If Not IsDBNull(drParcela.Item("PorcSegJuros_prc")) Then
                        .PorcSegJuros = drParcela.Item("PorcSegJuros_prc")
                    End If
                    If Not IsDBNull(drParcela.Item("DataSegJuros_prc")) Then
                        .DataSegJuros = drParcela.Item("DataSegJuros_prc")
                    End If
                    .CarenciaAtraso = drParcela.Item("CarenciaAtraso_prc")
                    .CarenciaAtrasoCorrecao = drParcela.Item("CarenciaAtrasoCorrecao_prc")
                    .CobrarJurosProRata = drParcela.Item("CobrarJurosProRata_prc")
                    If Not IsDBNull(drParcela.Item("TipoSeguro_prc")) Then
                        .TipoSeguro = drParcela.Item("TipoSeguro_prc")
                    End If
                    ' The same two columns fill both the received pair and the real pair, so both
                    ' pairs start out equal for each installment.
                    .ValorPrincRealReceb = drParcela.Item("vlrPrincReal")
                    .ValorJurosRealReceb = drParcela.Item("vlrJurosReal")
                    .ValorPrincReal = drParcela.Item("vlrPrincReal")
                    .ValorJurosReal = drParcela.Item("vlrJurosReal")
                    .CobrarJurosProRataPrimeiroMes = drParcela.Item("CobrarJurosProRataPrimeiroMes_prc")

                    ' A null preferred means defaults to 1 instead of failing the CInt conversion.
                    If IsDBNull(drParcela.Item("NumMdrPreferencial_prc")) Then
                        .MeioPreferencial = 1
                    Else
                        .MeioPreferencial = CInt(drParcela.Item("NumMdrPreferencial_prc"))
                    End If

                    ' A new discount manager is created and disposed for each row, so nothing it
                    ' holds carries over between installments.
                    Using gerDescontoCondicional As New GerDescontoCondicional
                        Dim valorDesconto As Double
                        ' If the value is null or not numeric, TryParse leaves valorDesconto at 0,
                        ' and the threshold below then skips the discount. The parse uses the
                        ' current culture.
                        Double.TryParse(drParcela.Item("Valor_dcv").ToString, valorDesconto)

                        ' Amounts up to 0.009 count as no discount. For example, 0.005 is skipped
                        ' and 0.01 goes on to the date check.
                        If valorDesconto > 0.009 Then
                            ' The limit date is built from the reference type, day, due date,
                            ' company and obra. The discount is allowed or refused by comparing
                            ' that limit with the receipt date and the original due date.
                            If gerDescontoCondicional.PodeConcederDescontoCondicional(
                                gerDescontoCondicional.GerarDataLimite(CShort(drParcela.Item("ReferenciaDataLimite_dcv")),
                                                                            CShort(drParcela.Item("Dia_dcv")), CDate(drParcela.Item("Data_Prc")),
                                                                            CShort(drParcela.Item("Empresa_Prc")), drParcela.Item("Obra_Prc"), True),
                                dataRecebimento, drParcela.Item("Data_Prc")) Then

                                .ValorDescontoCondicional = gerDescontoCondicional.CalcularValorDoDescontoCondicional(
                                    CShort(drParcela.Item("TipoValor_dcv")), CDbl(drParcela.Item("Valor_dcv")),
                                    CDbl(drParcela.Item("ValorReaj")))

                                ' The limit date is computed again with the same arguments, but
                                ' only when the discount is positive. Otherwise DataLimite keeps
                                ' its default and ValorDescontoCondicional keeps whatever
                                ' CalcularValorDoDescontoCondicional returned.
                                If .ValorDescontoCondicional > 0 Then
                                    .DataLimite = gerDescontoCondicional.GerarDataLimite(
                                        CShort(drParcela.Item("ReferenciaDataLimite_dcv")), CShort(drParcela.Item("Dia_dcv")),
                                        CDate(drParcela.Item("Data_Prc")), CShort(drParcela.Item("Empresa_Prc")), drParcela.Item("Obra_Prc"), True)
                                End If
                            End If
                        End If
                    End Using

                    If Not IsDBNull(drParcela.Item("DataIniPeriodoAluguel_prc")) Then
                        .DataIniPeriodoAluguel = CDate(drParcela.Item("DataIniPeriodoAluguel_prc"))
                    End If
                    .ValorJurosParcEmb = 0 'Variavel usada apenas para contratos gerarContrEmpBS
                    ' The enum is compared with 0 directly. That origin takes the CAP fields
                    ' straight from the installment row.
                    If origemRecebimento = 0 Then
                        .CAPsParcela.CAPPrincipal = drParcela.Item("Cap_Prc")
                        .CAPsParcela.CAPCorrecaoAtraso = drParcela.Item("CapCorrecaoAtr_Prc")
                        .CAPsParcela.CAPJuros = drParcela.Item("CapJuros_Prc")
                        .CAPsParcela.CAPCorrecao = drParcela.Item("CapCorrecao_Prc")
                        .CAPsParcela.CAPMulta = drParcela.Item("CapMulta_Prc")
                        .CAPsParcela.CAPJurosAtraso = drParcela.Item("CapJurosAtr_Prc")
                        .CAPsParcela.CAPAcrescimo = drParcela.Item("CapAcrescimo_Prc")
                        .CAPsParcela.CAPDesconto = drParcela.Item("CapDesconto_Prc")
                        .CAPsParcela.CAPDescontoCusta = drParcela.Item("CapDescontoCusta_prc")
                        .CAPsParcela.CAPDescontoAntecipacao = drParcela.Item("CapDescontoAntec_Prc")
                        .CAPsParcela.CAPTaxaBoleto = drParcela.Item("CapTaxaBol_prc")
                        .CAPsParcela.CAPRepasse = drParcela.Item("CapRepasse_Prc")
                        .CAPsParcela.CAPDescontoCondicional = drParcela.Item("CapDescontoCondicional_prc")
                    Else
                        ' The sale lookup runs once per row, even when several rows belong to the
                        ' same sale. If no sale is found (EOF), the CAP fields are left unset.
                        dadosPropVenda = propVenda.ConsultarPropostaVendaPorChave(drParcela.Item("NumVend_prc"))
                        If dadosPropVenda.EOF = False Then
                            ' Sale type 5 takes its CAP fields from the company's configuration
                            ' instead of the row. The other types fall through to the row columns,
                            ' just like origin 0.
                            If dadosPropVenda.TipoVenda_pven = 5 Then
                                Dim gerEmp As New GerEmpresas
                                ' The array has 19 slots (0 to 18). Only slots 0 to 9, 12, 15 and
                                ' 18 are read below, and their order does not follow the field
                                ' order. For example, correction on late payment comes from slot
                                ' 7, not slot 1.
                                Dim arrCap(18) As String

                                ' If the company lookup returns False, none of the CAP fields are
                                ' set for this installment.
                                If gerEmp.BuscarCapVendaEmpresa(dadosPropVenda.Empresa_pven, arrCap, 2, False, drParcela.Item("Tipo_Prc")) Then
                                    .CAPsParcela.CAPPrincipal = arrCap(0)
                                    .CAPsParcela.CAPCorrecaoAtraso = arrCap(7)
                                    .CAPsParcela.CAPJuros = arrCap(1)
                                    .CAPsParcela.CAPCorrecao = arrCap(2)
                                    .CAPsParcela.CAPMulta = arrCap(3)
                                    .CAPsParcela.CAPJurosAtraso = arrCap(4)
                                    .CAPsParcela.CAPAcrescimo = arrCap(5)
                                    .CAPsParcela.CAPDesconto = arrCap(6)
                                    .CAPsParcela.CAPDescontoAntecipacao = arrCap(8)
                                    .CAPsParcela.CAPTaxaBoleto = arrCap(9)
                                    .CAPsParcela.CAPDescontoCusta = arrCap(12)
                                    .CAPsParcela.CAPRepasse = arrCap(15)
                                    .CAPsParcela.CAPDescontoCondicional = arrCap(18)
                                End If
                            Else
                                .CAPsParcela.CAPPrincipal = drParcela.Item("Cap_Prc")
                                .CAPsParcela.CAPCorrecaoAtraso = drParcela.Item("CapCorrecaoAtr_Prc")
                                .CAPsParcela.CAPJuros = drParcela.Item("CapJuros_Prc")
                                .CAPsParcela.CAPCorrecao = drParcela.Item("CapCorrecao_Prc")
                                .CAPsParcela.CAPMulta = drParcela.Item("CapMulta_Prc")
                                .CAPsParcela.CAPJurosAtraso = drParcela.Item("CapJurosAtr_Prc")
                                .CAPsParcela.CAPAcrescimo = drParcela.Item("CapAcrescimo_Prc")
                                .CAPsParcela.CAPDesconto = drParcela.Item("CapDesconto_Prc")
                                .CAPsParcela.CAPDescontoCusta = drParcela.Item("CapDescontoCusta_prc")
                                .CAPsParcela.CAPDescontoAntecipacao = drParcela.Item("CapDescontoAntec_Prc")
                                .CAPsParcela.CAPTaxaBoleto = drParcela.Item("CapTaxaBol_prc")
                                .CAPsParcela.CAPRepasse = drParcela.Item("CapRepasse_Prc")
                                .CAPsParcela.CAPDescontoCondicional = drParcela.Item("CapDescontoCondicional_prc")
                            End If
                        End If
                    End If

                End With
                ' The DTO is added even when its CAP fields were left unset by the branches above.
                lDtoParcelas.Add(dtoParcela)
            Next

            Return lDtoParcelas
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Numbers each kind of payment on its own, starting at 1 in the collection's enumeration
    ''' order, and rounds each value to two decimals. For example, three cheques get NumeroControle
    ''' 1, 2 and 3, and the first money entry is numbered 1 again. Math.Round rounds midpoints to
    ''' even, so 10.125 becomes 10.12. An empty collection is simply skipped. Exceptions are
    ''' rethrown.
    ''' </summary>
    Public Sub CorrigePreenchimentoFormaPgto(ByRef dtoFormaPagamento As DTOFormaPagamento)

        Dim gerNum As New GerNumControl
        Try
            Dim iNumPagto As Integer = 0

            For Each dtoCheque In dtoFormaPagamento.Cheques
                iNumPagto = iNumPagto + 1
                dtoCheque.NumeroControle = iNumPagto
                dtoCheque.Valor = Math.Round(dtoCheque.Valor, 2)
            Next

            ' The counter is reset before each collection, so numbers are never shared between
            ' payment kinds.
            iNumPagto = 0
            For Each dtoBem In dtoFormaPagamento.Bens
                iNumPagto = iNumPagto + 1
                dtoBem.NumBem = iNumPagto
                dtoBem.Valor = Math.Round(dtoBem.Valor, 2)
            Next

            iNumPagto = 0
            For Each dtoDinheiro In dtoFormaPagamento.Dinheiro
                iNumPagto = iNumPagto + 1
                dtoDinheiro.NumControle = iNumPagto
                dtoDinheiro.Valor = Math.Round(dtoDinheiro.Valor, 2)
            Next

            iNumPagto = 0
            For Each dtoCreditoEletronico In dtoFormaPagamento.CredEletro
                iNumPagto = iNumPagto + 1
                dtoCreditoEletronico.NumControle = iNumPagto
                dtoCreditoEletronico.Valor = Math.Round(dtoCreditoEletronico.Valor, 2)
            Next

            iNumPagto = 0
            For Each dtoCartao In dtoFormaPagamento.Cartao
                iNumPagto = iNumPagto + 1
                dtoCartao.NumControle = iNumPagto
                dtoCartao.Valor = Math.Round(dtoCartao.Valor, 2)
            Next
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The payment forms are normalized first. Then discount, post-dated interest and net received
    ''' on the summary are rounded to two decimals. Last, every installment's discount is set to
    ''' zero.
    ''' </summary>
    Public Sub AjustaValoresRecebimentoWebservice(ByRef dtoRecebimentoSimplificado As DTORecebimentoSimplificado, ByRef dtoFormaPagamento As DTOFormaPagamento)

        Try
            CorrigePreenchimentoFormaPgto(dtoFormaPagamento)

            With dtoRecebimentoSimplificado
                .ValorDesconto = Math.Round(.ValorDesconto, 2)
                .ValorJurosPreDatado = Math.Round(.ValorJurosPreDatado, 2)
                .ValorLiquidoRecebido = Math.Round(.ValorLiquidoRecebido, 2)
            End With

            For Each dtoParcela As DTORecebimentoParcelaSimplificada In dtoRecebimentoSimplificado.Parcelas
                ' Whatever discount the caller sent per installment is discarded; only the rounded
                ' summary-level ValorDesconto is kept.
                dtoParcela.ValorDesconto = 0
            Next
        Catch ex As Exception
            Throw
        End Try

    End Sub
End Class
End Namespace
