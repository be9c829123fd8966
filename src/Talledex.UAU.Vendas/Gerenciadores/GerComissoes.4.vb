Imports Talledex.UAU.Vendas.DTOs.Comissao
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Repositorio.Enumeracoes
Imports System.Text

Namespace Gerenciadores
    Partial Public Class GerComissoes

#Region "Métodos Privados"

#Region "Geração de comissão"

        ''' <summary>
        ''' Returns an empty string when the sale fits the model. Range, missing-parcel and
        ''' release-condition problems return at the first one found; only the total checks at the
        ''' end accumulate.
        ''' </summary>
        Public Function ValidarGeracaoComissaoVenda(codigoModeloComissao As Integer, dtoVenda As DTOAssistenteVenda, dadosComissao As DTOComissao) As String
            Dim strMensagem As New StringBuilder
            Try
                ' This counts all contract parcels regardless of type.
                Dim intTotalParcelasContrato As Integer = dtoVenda.Parcelas.Count
                Dim intNumCfc_com As Integer
                Using comissao As New Repositorio.Comissao 'Pega a quantidade de parcelas que o modelo permite
                    comissao.LoadByPrimaryKey(codigoModeloComissao)
                    If comissao.RowCount > 0 Then
                        ' This stays 0 when no model row is found, and that 0 is what the next
                        ' step receives.
                        intNumCfc_com = comissao.NumCfc_com
                        ' Both bounds are inclusive. A FaixaFinal_com of zero or less skips the
                        ' range check even if FaixaInicial_com is set.
                        If comissao.FaixaFinal_com > 0 Then 'Só faz verificação caso tenha nos modelo de comissão definido a quantidade de parcelas (parcelamento para o cálculo)
                            If intTotalParcelasContrato > comissao.FaixaFinal_com Or intTotalParcelasContrato < comissao.FaixaInicial_com Then
                                strMensagem.Append("O parcelamento do contrato está incompatível com o modelo de comissão escolhido.")
                                strMensagem.Append("Por favor, verifique sua negociação, ")
                                strMensagem.Append(String.Format("para utilizar esse modelo são necessárias de {0} até {1} parcelas, sua negociação possui {2} parcelas.", comissao.FaixaInicial_com, comissao.FaixaFinal_com, intTotalParcelasContrato))
                                strMensagem.AppendLine("Selecione outro modelo de vendas com as parcelas necessárias e/ou modelo de comissão compatível para finalizar a geração do contrato.")
                                Return strMensagem.ToString
                            End If
                        End If
                    End If
                End Using

                'tratamento para identificar se houve inconsistência na quantidade de parcela com relação a formula cadastrada
                Dim lstParcelas As List(Of DTOComissaoParcelasCalculo) = PreencherParcelasParaCalculoComissao(intNumCfc_com)
                If lstParcelas.Count > 0 Then 'Percorrendo as parcelas que foi montado na estrutura para calculo, caso alguma parcela não exista no parcelamento da negociação, será retornada uma mensagem de erro 
                    strMensagem.Append(ValidarExistenciaParcelasNoContrato(lstParcelas, dtoVenda.Parcelas))

                    ' Nothing was appended before this point, so any text here comes from the
                    ' parcel existence check.
                    If Not String.IsNullOrEmpty(strMensagem.ToString) Then
                        Return strMensagem.ToString
                    End If
                End If

                'tratamento para validar os parcelamentos de comissão que estão condicionados ao recebimento das parcelas da venda para escrever as crìticas para o usuario 
                Dim somaParcelasPreliberadas = (From parcelas As DTOComissaoDistribuicao In dadosComissao.Distribuicao
                                              Select parcelas.ValorCalculado).Sum()

                For Each dCobrancaComissao As DTOComissaoDistribuicao In dadosComissao.Distribuicao 'Para cada cargo da comissão 
                    If dCobrancaComissao.RegraLiberacao_cob = 1 Then 'Pre Liberada
                        'Verifica se o parcelamento de liberação para cálculo da comissão está ajustada com o modelo para o cargo da comissão
                        For Each dParcelamentoComissao In dadosComissao.ParcelamentoDistribuicao
                            If dParcelamentoComissao.FormaLiberacao_cop = 2 Then
                                If dCobrancaComissao.CodCargo_cob = dParcelamentoComissao.CodCargo_cop Then
                                    If dParcelamentoComissao.TipoPar_cop <> String.Empty And dParcelamentoComissao.NumParcelaVenda_cop = 0 Then
                                        'Verifica a existência do tipo de parcela ajustada no modelo de comissão no parcelamento do contrato
                                        'Caso não exista exibe a mensagem que na comissão existe o parcelamento de liberação referenciando um tipo de parcela, e esse tipo de parcela deve existir no parcelamento do negociação
                                        Using parcelas As New Parcelas
                                            parcelas.LoadByPrimaryKey(dParcelamentoComissao.TipoPar_cop)
                                            If Not dtoVenda.Parcelas.Exists(Function(p) p.TipoParcela = dParcelamentoComissao.TipoPar_cop) Then
                                                strMensagem.Append(String.Format("Existe uma liberação de parcelamento de comissão condicionada para o tipo de parcela '{0} - {1}'", dParcelamentoComissao.TipoPar_cop, parcelas.Descricao_par))
                                                strMensagem.Append(", porém este tipo não existe no seu parcelamento, verifique sua negociação, ")
                                                strMensagem.Append("ela precisa ter esse tipo de parcela para utilizar esse modelo de comissão.")
                                                Return strMensagem.ToString
                                            End If
                                        End Using
                                    End If

                                    If dParcelamentoComissao.TipoPar_cop <> String.Empty And dParcelamentoComissao.NumParcelaVenda_cop > 0 Then
                                        'Verifica a existência do tipo de parcela e numero da parcela ajustada no modelo de comissão no parcelamento do contrato
                                        'Caso não exista exibe a mensagem que na comissão existe o parcelamento de liberação referenciando um tipo de parcela e número de parcela, 
                                        'e esse tipo e numero de parcela devem existir no parcelamento do negociação
                                        If Not dtoVenda.Parcelas.Exists(Function(p) p.TipoParcela = dParcelamentoComissao.TipoPar_cop And p.NumeroParcela = dParcelamentoComissao.NumParcelaVenda_cop) Then
                                            Using parcelas As New Parcelas
                                                parcelas.LoadByPrimaryKey(dParcelamentoComissao.TipoPar_cop)
                                                strMensagem.Append(String.Format("Existe uma liberação de parcelamento de comissão condicionada para o tipo de parcela '{0} - {1}', ", dParcelamentoComissao.TipoPar_cop, parcelas.Descricao_par))
                                                strMensagem.Append(String.Format("número de parcela '{0}', porém esse tipo e número de parcela não existe na sua negociação", dParcelamentoComissao.NumParcelaVenda_cop))
                                                strMensagem.Append(", verifique sua negociação, ela precisa ter esse tipo de parcela e número de parcela, para utilizar esse modelo de comissão.")
                                                Return strMensagem.ToString
                                            End Using
                                        End If
                                    End If

                                    ' In Visual Basic a Nothing string equals String.Empty, so a
                                    ' TipoPar_cop of Nothing takes the empty-type branches. A
                                    ' negative NumParcelaVenda_cop matches none of the four
                                    ' branches.
                                    If dParcelamentoComissao.TipoPar_cop = String.Empty And dParcelamentoComissao.NumParcelaVenda_cop = 0 Then
                                        'Verifica a quantidade de parcelas com condição de liberação (por parcelas recebidas)
                                        'Caso não exista a quantidade de parcelas suficiente para a quantidade necessária no modelo escolhido será exibida uma mensagem, 
                                        'alertando que o modelo exige uma quantidade mínima de parcelas no parcelamento do contrato com a condição previa para geração do pagamento da comissão
                                        Dim intQtdParcelasParceirasJaRecebidas As Integer = (From parcelasPreliberada In dadosComissao.ParcelamentoDistribuicao Where parcelasPreliberada.NumParcelaVenda_cop > 0).Count
                                        ' This counts entries with a sale parcel number across all
                                        ' cargos, not just the current one, and compares them with
                                        ' the total number of contract parcels.
                                        If intTotalParcelasContrato < intQtdParcelasParceirasJaRecebidas Then
                                            strMensagem.Append(String.Format("Existe uma liberação de parcelamento de comissão condicionada recebimento de '{0}' parcelas do contrato, e seu contrato possui apenas '{1}' parcelas, verifique sua negociação, ela precisa ter no mínimo essa quantidade de parcelas para que a comissão possa ser gerada corretamente utilizando esse modelo de comissão.",
                                                                           intQtdParcelasParceirasJaRecebidas, intTotalParcelasContrato))
                                            Return strMensagem.ToString
                                        End If
                                    End If

                                    If dParcelamentoComissao.TipoPar_cop = String.Empty And dParcelamentoComissao.NumParcelaVenda_cop > 0 Then
                                        'Verifica a quantidade de parcelas com condição de liberação (por parcelas recebidas)
                                        'Caso não exista a quantidade de parcelas suficiente para a quantidade necessária no modelo escolhido será exibida uma mensagem,
                                        'alertando que o modelo exige uma quantidade mínima de parcelas no parcelamento do contrato com a condição previa para geração do pagamento da comissão
                                        If intTotalParcelasContrato < dParcelamentoComissao.NumParcelaVenda_cop Then
                                            strMensagem.Append(String.Format("Existe uma liberação de parcelamento de comissão condicionada recebimento da parcela de número '{0}', e seu contrato possui apenas '{1}' parcelas, verifique sua negociação, ela precisa ter no mínimo essa quantidade de parcelas para que a comissão possa ser gerada corretamente utilizando esse modelo de comissão.",
                                                                           dParcelamentoComissao.NumParcelaVenda_cop, intTotalParcelasContrato))
                                            Return strMensagem.ToString
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    End If
                Next

                'Valida a quantidade e a soma das parcelas que foram informadas no modelo de comissão, com relação as parcelas na venda
                Dim consistencia = (From cargosComissao In dadosComissao.Distribuicao
                                   Join parcelasComissao In dadosComissao.ParcelamentoDistribuicao
                                   On cargosComissao.CodCargo_cob Equals parcelasComissao.CodCargo_cop
                                   Select New PercentualComissao With {.Valor_cob = cargosComissao.Valor_cob,
                                          .TipoPar_cop = parcelasComissao.TipoPar_cop}).ToList

                ' Only the first ParcelamentoDistribuicao entry of each parcel type is checked, so
                ' only that entry's ParcelamentoAut_cop decides whether the type is checked.
                For Each percentual In dadosComissao.ParcelamentoDistribuicao.GroupBy(Function(x) x.TipoPar_cop).Select(Function(grupo) grupo.First).ToList

                    If percentual.ParcelamentoAut_cop = 1 Then 'Verifica se o parcelamento está marcado como pagamento pelo somatório de parcelas
                        Dim somaValorComissao As Double 'Tipo de parcela que esta sendo usado pela cobrança de gerar comissão por parcelas
                        Dim somaValorParcelas = (From p In dtoVenda.Parcelas Where p.TipoParcela = percentual.TipoPar_cop Select p.ValorPrincipal).Sum()
                        ' Despite its name, this sums ValorCalculado over every distribution line
                        ' of every cargo, whatever its release rule, and the total is divided by
                        ' 100 to give a factor. Example: ValorCalculado totalling 2000 gives 20;
                        ' with Valor_cob of 5 for this type, the parcels of that type must sum to
                        ' 100.00.
                        Dim percentualComissao As Double = somaParcelasPreliberadas / 100

                        ' The join yields one row per matching cargo and parcel entry, so a cargo
                        ' with several parcel entries of this type has its Valor_cob counted once
                        ' per entry.
                        somaValorComissao = percentualComissao * (From p In consistencia Where p.TipoPar_cop = percentual.TipoPar_cop Select p.Valor_cob).Sum
                        ' Both sides are rounded to cents before comparing. A mismatch does not
                        ' return, so every inconsistent type is reported, one per line.
                        If Math.Round(somaValorParcelas, 2) <> Math.Round(somaValorComissao, 2) Then
                            strMensagem.Append(String.Concat(String.Format("- Comissão do tipo {0} inconsistente. O somatório das parcelas deve ter o valor da somatória da comissão. Valor da comissão: {1}, Valor das parcelas: {2}", percentual.TipoPar_cop, somaValorComissao.ToString("N2"), somaValorParcelas.ToString("N2")), vbNewLine))
                        End If
                    End If
                Next

                Return strMensagem.ToString
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the due date of the parcel at which the cumulative principal, in due-date order,
        ''' first reaches percentualRecebimento percent of valorVenda.
        ''' </summary>
        Private Function CalcularDataPrevistaParaPgtoComissao(percentualRecebimento As Double, valorVenda As Double, parcelas As List(Of DTOAssistenteVendaParcela)) As Date
            Try
                Dim valorPago As Double = 0
                Dim percentualPago As Double
                Dim dataPrevista As Date

                percentualRecebimento = percentualRecebimento / 100
                ' Accumulating in due-date order makes the returned date the first due date by
                ' which enough has been paid. ToList builds a new list, so the caller's order is
                ' untouched.
                parcelas = parcelas.OrderBy(Function(p) p.DataVencimento).ToList

                For Each parcela In parcelas
                    valorPago += parcela.ValorPrincipal
                    ' This is a fraction rounded to two places, i.e. to whole percent. Example:
                    ' sale 1000, parcels 300, 300, 400 and a 50 percent requirement: 0.30 is not
                    ' enough, 0.60 is, so the second parcel's date is returned.
                    percentualPago = Math.Round(valorPago / valorVenda, 2)

                    If percentualRecebimento <= percentualPago Then
                        dataPrevista = parcela.DataVencimento
                        Exit For
                    End If
                Next

                ' If the share is never reached, or the list is empty, the default Date value is
                ' returned. With valorVenda zero, the first positive parcel reaches the
                ' requirement.
                Return dataPrevista
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region

#End Region


    End Class
End Namespace
