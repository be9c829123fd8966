' Validates a request that generates an intermediation (resale) sale and, optionally, the main
' sale linked to it, and returns a ResultadoExecucao listing every problem found. The first entry
' of Vendas is always treated as the intermediation sale and the second as the main sale, the
' latter checked only when gerarVendaPrincipal is set and a second entry exists. Each rule that
' fails adds a message and the checks go on, so the caller gets all problems at once. Sucesso is
' set only when no message was added. Contract types of units and the validity of a linked sale
' are looked up through the managers created at the start, which are disposed in the Finally
' block.
Imports System.Net.Http
Imports System.Web.Http

Imports Talledex.UAU.Comp
Imports Talledex.UAU.Geral.AppService
Imports Talledex.UAU.Infra
Imports Talledex.UAU.Obras.WCF.Service
Imports Talledex.UAU.Reports.Services
Imports Talledex.UAU.RepositorioWCF
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.Gerenciadores
Imports Talledex.UAU.Vendas.WCF.Service
Imports UAU.DocumentosDigitais
Imports UAUApi.ApiModels.Venda
Imports UAUApi.ApiModels.Venda.VendaContrato
Imports UAUApi.Models.VendaAssistida

Namespace Venda
Partial Public Class VendaController
    Inherits System.Web.Http.ApiController

#Region "Métodos"

#Region "Métodos privados"

    ''' <summary>
    ''' Precondition: Vendas must hold at least one entry, since Vendas(0) is read directly below
    ''' with no guard. An empty list would throw before any message is collected.
    ''' </summary>
    Private Function ValidarDadosGeracaoVendaIntermediacao(dtoVenda As DTOListaAssistenteVenda, gerarVendaPrincipal As Boolean) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim ger As New GerPersonalizacoes
        ' Holds the contract type returned for each unit. It is reused in both contract loops, so
        ' its value only means something inside the iteration that set it.
        Dim tipoContrato As SByte = 0
        Dim objAnexo As New GerAnexo
        Dim cpfCnpj3D = String.Empty
        Dim GerVenda As New Talledex.UAU.Vendas.Gerenciadores.GerVenda
        Try

            ' An empty item list only adds a message. The sums further down then come out as zero,
            ' which is what triggers the commission and tax messages as well.
            If dtoVenda.Vendas(0).ItensVenda.Count = 0 Then
                resultado.AddMensagem("Os itens da venda de intermediação não foram informados.")
            End If

            ' Type 4 may sit at any position in Vendas, yet every later intermediation check still
            ' reads Vendas(0).
            If Not dtoVenda.Vendas.Any(Function(v) v.TipoDeVenda = 4) Then
                resultado.AddMensagem("Não foi encontrada uma venda do tipo 4 - Revenda.")
            End If

            'Gerar venda principal
            If dtoVenda.Vendas.Count > 1 Then
                ' This message is added only when there are two or more sales, none of them of
                ' type 0, and the flag asks for the main sale. The case of fewer than two sales is
                ' handled further down.
                If Not dtoVenda.Vendas.Any(Function(v) v.TipoDeVenda = 0) Then
                    If gerarVendaPrincipal Then
                        resultado.AddMensagem("Foi informado que irá gerar venda principal, mas o objeto não foi preenchido.")
                    End If
                End If
            End If

            'Contratos
            For i = 0 To dtoVenda.Vendas(0).ItensVenda.Count - 1
                ' Each item's unit is looked up by the sale's company, the product and the
                ' personalization. Every unit that does not report contract type 4 adds its own
                ' message, so three bad items give three messages.
                tipoContrato = ger.ConsultarTipoContratoUnidade(dtoVenda.Vendas(0).Empresa, dtoVenda.Vendas(0).ItensVenda(i).CodigoProduto, dtoVenda.Vendas(0).ItensVenda(i).CodigoPersonalizacao)
                If Not tipoContrato = 4 Then
                    resultado.AddMensagem(String.Format("A personalização: {0}, produto: {1}, empresa: {2}, possui um tipo de contrato diferente do esperado para venda de intermediação. Valor atual: {3}, valor esperado: 4 - Revenda.", dtoVenda.Vendas(0).ItensVenda(i).CodigoPersonalizacao, dtoVenda.Vendas(0).ItensVenda(i).CodigoProduto, dtoVenda.Vendas(0).Empresa, tipoContrato))
                End If
            Next

            ' Two separate rules cover the principal client. Here at least one client must have
            ' Principal exactly 1. The next check counts any non-zero value, so a client with
            ' Principal 2 counts toward "more than one" but does not satisfy this rule.
            If Not dtoVenda.Vendas(0).Clientes.Any(Function(c) c.Principal = 1) Then
                resultado.AddMensagem("Não foi adicionado um cliente que seja o principal da venda.")
            End If

            If dtoVenda.Vendas(0).Clientes.Where(Function(c) c.Principal <> 0).Count > 1 Then
                resultado.AddMensagem("Foi adicionado mais de um cliente como principal da venda.")
            End If

            If Not dtoVenda.Vendas(0).Clientes.Any(Function(c) c.EmitirBoleto = 1) Then
                resultado.AddMensagem("Não foi adicionado um cliente que emita boleto.")
            End If

            ' Only titular clients may issue bank slips. Any client with EmitirBoleto above zero
            ' and another client type adds the message.
            If dtoVenda.Vendas(0).Clientes.Any(Function(c) c.EmitirBoleto > 0 AndAlso c.TipoDeCliente <> TipoDeClienteEnum.Titular) Then
                resultado.AddMensagem("Foram adicionados clientes que não são do tipo 0 - Titular com o campo Emite boleto igual a 1 - Sim.")
            End If

            ' The intermediation sale's value is the commission on its items: price times
            ' quantity, divided by 100, times the parsed percentage. For example, price 1000,
            ' quantity 2 and "5" give 1000*2/100*5 = 100. A percentage string that Double.Parse
            ' cannot read throws, and the exception reaches the caller through the Catch block.
            Dim valorTotalVenda = dtoVenda.Vendas(0).ItensVenda.Sum(Function(i) i.Preco * i.Quantidade / 100 * Double.Parse(i.PercentualComissao))
            Dim valorTotalComissao = valorTotalVenda - dtoVenda.Vendas(0).Comissoes.Where(Function(c) c.TipoDePagamento = TipoPagamentoEnum.Direta).Sum(Function(c) c.ValorDaComissao)
            Dim aux = dtoVenda.Vendas(0).Parcelas

            ' Both sides are rounded to 2 decimals before comparing. Continuing the example, 100
            ' minus 20 of direct commissions gives 80, which must equal the sum of the
            ' installments' ValorPrincipal, for example 40 + 40.
            If Not Math.Round(valorTotalComissao, 2) = Math.Round(aux.Sum(Function(p) p.ValorPrincipal), 2) Then
                resultado.AddMensagem("A composição do valor total das parcelas está diferente do somatório do valor principal das parcelas.")
            End If

            ' This is the same commission sum as above, computed again. What is left after
            ' subtracting the direct commissions must stay above zero after rounding. A remainder
            ' of 0.004 rounds to 0 and is rejected.
            Dim comissaoTotal = dtoVenda.Vendas(0).ItensVenda.Sum(Function(i) i.Preco * i.Quantidade / 100 * Double.Parse(i.PercentualComissao))
            Dim totalDeducoes = dtoVenda.Vendas(0).Comissoes.Where(Function(c) c.TipoDePagamento = TipoPagamentoEnum.Direta).Sum(Function(c) c.ValorDaComissao)

            If Math.Round(comissaoTotal - totalDeducoes, 2) <= 0 Then
                resultado.AddMensagem($"O valor total de comissão direta da venda de intermediação não pode ser igual ao valor total da venda. Valor total da venda: R${Math.Round(dtoVenda.Vendas(0).ItensVenda.Sum(Function(i) i.Preco * i.Quantidade / 100 * Double.Parse(i.PercentualComissao)), 2).ToString("F2")}, valor total de comissão direta: R${Math.Round(dtoVenda.Vendas(0).Comissoes.Where(Function(c) c.TipoDePagamento = TipoPagamentoEnum.Direta).Sum(Function(c) c.ValorDaComissao), 2).ToString("F2")}.")
            End If

            ' An installment due strictly before the sale date is rejected. One due on the sale
            ' date itself passes.
            If dtoVenda.Vendas(0).Parcelas.Any(Function(p) p.DataVencimento < dtoVenda.Vendas(0).DataDaVenda) Then
                resultado.AddMensagem("Existem parcelas na venda de intermediação com data de vencimento menor que a data da venda.")
            End If

            ' This is a left anti-join. The Group Join gathers the clients whose CodigoCliente
            ' matches the installment's ClienteCobranca, and the Where keeps only installments
            ' with no match. DefaultIfEmpty then yields exactly one row for each of them. The
            ' query is deferred, so it runs again for Count and for the listing below.
            Dim query = From parc In dtoVenda.Vendas(0).Parcelas
                        Group Join cliente In dtoVenda.Vendas(0).Clientes On parc.ClienteCobranca Equals cliente.CodigoCliente Into leftJoin = Group
                        Where leftJoin.Count = 0
                        From left In leftJoin.DefaultIfEmpty
                        Select parc

            If Not query Is Nothing AndAlso query.Count > 0 Then
                resultado.AddMensagem("Existem parcelas com cliente cobrança que não estão na lista de clientes da venda de intermediação:")
                ' Each orphan installment goes on its own line of one message, identified by its
                ' numbers, type and billing client.
                resultado.AddMensagem($"{String.Join(Environment.NewLine, query.Select(Function(p) $"Nº Parc.: {p.NumeroParcela}, Nº Parc. Ger.: {p.NumeroParcelaGeral}, Tipo: {p.TipoParcela}, Cliente Cobrança: {p.ClienteCobranca}"))}")
            End If

            If dtoVenda.Vendas(0).Parcelas.Any(Function(p) p.PadraoCobranca = 0) Then
                resultado.AddMensagem("Existem parcelas na venda de intermediação sem o padrão de cobrança preenchido.")
            End If

            ' This compares each date with Nothing, the unset value of the field. One installment
            ' without the date is enough to add the message.
            If dtoVenda.Vendas(0).Parcelas.Any(Function(p) p.DataInicioPrimeiroJuros = Nothing) Then
                resultado.AddMensagem("Existem parcelas na venda de intermediação sem a data de início de primeiro juros preenchida. Caso as parcelas tenham sido geradas pelo modelo de venda, selecione um modelo que tenha a data de início de primeiro juros preenchida.")
            End If

            If dtoVenda.Vendas(0).Parcelas.Any(Function(p) p.DataInicioReajuste = Nothing) Then
                resultado.AddMensagem("Existem parcelas na venda de intermediação sem a data de início de reajuste preenchida. Caso as parcelas tenham sido geradas pelo modelo de venda, selecione um modelo que tenha a data de início de reajuste preenchida.")
            End If

            ' A prorrogation date equal to the due date passes. Only one strictly earlier is
            ' rejected.
            If dtoVenda.Vendas(0).Parcelas.Any(Function(p) p.DataProrrogacao < p.DataVencimento) Then
                resultado.AddMensagem("Existem parcelas na venda de intermediação com data de prorrogação menor que a data de vencimento.")
            End If

            ' Each tax is rounded to 2 decimals before summing. For example, a base of 1000 with
            ' rate 5 gives 50. The total must stay below the rounded sum of the installments'
            ' principal, so deductions that equal the sale's value are rejected too.
            Dim totalDeducaoImpostos = dtoVenda.Vendas(0).Impostos.Sum(Function(i) Math.Round(i.ValorBase / 100 * i.Aliquota, 2))

            If totalDeducaoImpostos >= Math.Round(dtoVenda.Vendas(0).Parcelas.Sum(Function(p) p.ValorPrincipal), 2) Then
                resultado.AddMensagem("O valor das deduções de impostos não pode ser maior ou igual ao valor da venda de intermediação.")
            End If

            ' The `> Nothing` test limits this rule to a signature date that has been filled in. A
            ' CRM object with no date skips it.
            If Not dtoVenda.Vendas(0).CRM Is Nothing AndAlso dtoVenda.Vendas(0).CRM.DataAssinaturaContrato > Nothing AndAlso dtoVenda.Vendas(0).CRM.DataAssinaturaContrato < dtoVenda.Vendas(0).DataDaVenda Then
                resultado.AddMensagem("A data de assinatura do contrato de financiamento não pode ser menor que a data da venda.")
            End If

            ' The link to an existing main sale is checked only when that sale is not being
            ' generated in the same request.
            If Not dtoVenda.Vendas(0).VendaVinculada Is Nothing AndAlso Not gerarVendaPrincipal Then
                If dtoVenda.Vendas(0).VendaVinculada.Empresa > 0 AndAlso Not String.IsNullOrEmpty(dtoVenda.Vendas(0).VendaVinculada.Obra) And dtoVenda.Vendas(0).VendaVinculada.Numero > 0 AndAlso dtoVenda.Vendas(0).Clientes.Any(Function(c) c.TipoDeCliente = TipoDeClienteEnum.Titular) Then
                    ' The client passed is the titular with the largest PercentualDoTitular. The
                    ' enclosing condition has already ensured that at least one titular exists, so
                    ' FirstOrDefault is not empty here.
                    If Not GerVenda.ValidarVendaVinculada(dtoVenda.Vendas(0).VendaVinculada.Empresa, dtoVenda.Vendas(0).VendaVinculada.Obra, dtoVenda.Vendas(0).VendaVinculada.Numero, dtoVenda.Vendas(0).Usuario, (From c In dtoVenda.Vendas(0).Clientes Where c.TipoDeCliente = TipoDeClienteEnum.Titular Order By c.PercentualDoTitular Descending).FirstOrDefault.CodigoCliente) Then
                        resultado.AddMensagem($"A venda principal nº {dtoVenda.Vendas(0).VendaVinculada.Numero}, da empresa: {dtoVenda.Vendas(0).VendaVinculada.Empresa} e obra: {dtoVenda.Vendas(0).VendaVinculada.Obra}, informada na requisição como vinculada na venda de intermediação, não atende aos critérios necessários para realizar o vínculo.")
                    End If
                End If
            End If

            ' DateDiff with DateInterval.Year counts calendar-year boundaries between now and the
            ' sale date, not elapsed days. A sale date eleven calendar years ahead is rejected,
            ' while one ten calendar years ahead is accepted.
            If DateDiff(DateInterval.Year, Date.Now, dtoVenda.Vendas(0).DataDaVenda) > 10 Then
                resultado.AddMensagem($"Não será possível realizar a geração da venda com a data da venda maior que 10 anos.")
            End If

            ' Vendas(1) is only read in the ElseIf branch, where the flag is set and at least two
            ' sales exist, so the index is always in range there.
            If gerarVendaPrincipal AndAlso dtoVenda.Vendas.Count < 2 Then
                resultado.AddMensagem("Foi informado que irá gerar venda principal, mas o objeto não foi preenchido.")
            ElseIf gerarVendaPrincipal Then
                If dtoVenda.Vendas(1).ItensVenda.Count = 0 Then
                    resultado.AddMensagem("Os itens da venda principal não foram informados.")
                End If

                'Contratos
                For i = 0 To dtoVenda.Vendas(1).ItensVenda.Count - 1
                    ' Main-sale units must report contract type 0. A mismatch produces a message
                    ' built like the intermediation one, but with 0 as the expected value.
                    tipoContrato = ger.ConsultarTipoContratoUnidade(dtoVenda.Vendas(1).Empresa, dtoVenda.Vendas(1).ItensVenda(i).CodigoProduto, dtoVenda.Vendas(1).ItensVenda(i).CodigoPersonalizacao)
                    If Not tipoContrato = 0 Then
                        resultado.AddMensagem(String.Format("A personalização: {0}, produto: {1}, empresa: {2}, possui um tipo de contrato diferente do esperado para venda de intermediação. Valor atual: {3}, valor esperado: 0 - Venda.", dtoVenda.Vendas(1).ItensVenda(i).CodigoPersonalizacao, dtoVenda.Vendas(1).ItensVenda(i).CodigoProduto, dtoVenda.Vendas(1).Empresa, tipoContrato))
                    End If
                Next

                ' This comparison uses the gross item value, price times quantity, with no
                ' commission percentage. For example, 1000*2 minus 200 of direct commissions in
                ' each sale gives 1800 on both sides, and they must match to 2 decimals.
                Dim valorTotalVenda1 = dtoVenda.Vendas(0).ItensVenda.Sum(Function(i) i.Preco * i.Quantidade)
                Dim valorTotalComissao1 = valorTotalVenda1 - dtoVenda.Vendas(0).Comissoes.Where(Function(c) c.TipoDePagamento = TipoPagamentoEnum.Direta).Sum(Function(c) c.ValorDaComissao)
                Dim valorTotalVenda2 = dtoVenda.Vendas(1).ItensVenda.Sum(Function(i) i.Preco * i.Quantidade)
                Dim valorTotalComissao2 = valorTotalVenda2 - dtoVenda.Vendas(1).Comissoes.Where(Function(c) c.TipoDePagamento = TipoPagamentoEnum.Direta).Sum(Function(c) c.ValorDaComissao)

                If Not Math.Round(valorTotalComissao1, 2) = Math.Round(valorTotalComissao2, 2) Then
                    resultado.AddMensagem("O valor da venda principal está diferente do valor da venda de intermediação. Verifique os itens das vendas.")
                End If

                ' The main sale's net value must match the sum of its installments' principal. The
                ' message repeats the same calculation so it can show the expected amount.
                If Not Math.Round(valorTotalComissao2, 2) = Math.Round(dtoVenda.Vendas(1).Parcelas.Sum(Function(p) p.ValorPrincipal), 2) Then
                    resultado.AddMensagem($"O somatório do valor dos itens da venda principal (R${Math.Round(dtoVenda.Vendas(1).ItensVenda.Sum(Function(i) i.Preco * i.Quantidade) - dtoVenda.Vendas(1).Comissoes.Where(Function(c) c.TipoDePagamento = TipoPagamentoEnum.Direta).Sum(Function(c) c.ValorDaComissao), 2).ToString("F2")}) está diferente do somatório do valor principal das parcelas (R${dtoVenda.Vendas(1).Parcelas.Sum(Function(p) p.ValorPrincipal).ToString("F2")}).")
                End If

                Dim comissaoTotal2 = dtoVenda.Vendas(1).ItensVenda.Sum(Function(i) i.Preco * i.Quantidade)
                Dim totalDeducoes2 = dtoVenda.Vendas(1).Comissoes.Where(Function(c) c.TipoDePagamento = TipoPagamentoEnum.Direta).Sum(Function(c) c.ValorDaComissao)

                ' The main sale's gross value minus its direct commissions must stay positive
                ' after rounding. Commissions of 2000 on a 2000 sale give 0 and are rejected.
                If Math.Round(comissaoTotal2 - totalDeducoes2, 2) <= 0 Then
                    resultado.AddMensagem($"O valor total de comissão direta da venda principal não pode ser igual ao valor total da venda. Valor total da venda: R${Math.Round(comissaoTotal2, 2).ToString("F2")}, valor total de comissão direta: R${Math.Round(dtoVenda.Vendas(1).Comissoes.Where(Function(c) c.TipoDePagamento = TipoPagamentoEnum.Direta).Sum(Function(c) c.ValorDaComissao), 2).ToString("F2")}.")
                End If

                If dtoVenda.Vendas(1).Parcelas.Any(Function(p) p.DataVencimento < dtoVenda.Vendas(1).DataDaVenda) Then
                    resultado.AddMensagem("Existem parcelas na venda principal com data de vencimento menor que a data da venda.")
                End If

                ' This is the same anti-join as for the intermediation sale, applied to the main
                ' sale's installments and clients.
                Dim query2 = From parc In dtoVenda.Vendas(1).Parcelas
                             Group Join cliente In dtoVenda.Vendas(1).Clientes On parc.ClienteCobranca Equals cliente.CodigoCliente Into leftJoin = Group
                             Where leftJoin.Count = 0
                             From left In leftJoin.DefaultIfEmpty
                             Select parc

                If Not query2 Is Nothing AndAlso query2.Count > 0 Then
                    resultado.AddMensagem("Existem parcelas com cliente cobrança que não estão na lista de clientes da venda principal:")
                    resultado.AddMensagem($"{String.Join(Environment.NewLine, query2.Select(Function(p) $"Nº Parc.: {p.NumeroParcela}, Nº Parc. Ger.: {p.NumeroParcelaGeral}, Tipo: {p.TipoParcela}, Cliente Cobrança: {p.ClienteCobranca}"))}")
                End If

                If dtoVenda.Vendas(1).Parcelas.Any(Function(p) p.PadraoCobranca = 0) Then
                    resultado.AddMensagem("Existem parcelas na venda principal sem o padrão de cobrança preenchido.")
                End If

                ' The same date checks as before, applied to the main sale. Each check reports
                ' once, however many installments fail it.
                If dtoVenda.Vendas(1).Parcelas.Any(Function(p) p.DataInicioPrimeiroJuros = Nothing) Then
                    resultado.AddMensagem("Existem parcelas na venda principal sem a data de início de primeiro juros preenchida. Caso as parcelas tenham sido geradas pelo modelo de venda, selecione um modelo que tenha a data informada.")
                End If

                If dtoVenda.Vendas(1).Parcelas.Any(Function(p) p.DataInicioReajuste = Nothing) Then
                    resultado.AddMensagem("Existem parcelas na venda principal sem a data de início de reajuste preenchida. Caso as parcelas tenham sido geradas pelo modelo de venda, selecione um modelo que tenha a data informada")
                End If

                If dtoVenda.Vendas(1).Parcelas.Any(Function(p) p.DataProrrogacao < p.DataVencimento) Then
                    resultado.AddMensagem("Existem parcelas na venda principal com data de prorrogação menor que a data de vencimento.")
                End If

                ' Per-tax rounding works as for the intermediation sale, and the total is compared
                ' with the rounded sum of the main sale's principal.
                Dim totalDeducaoImpostos2 = dtoVenda.Vendas(1).Impostos.Sum(Function(i) Math.Round(i.ValorBase / 100 * i.Aliquota, 2))

                If totalDeducaoImpostos2 >= Math.Round(dtoVenda.Vendas(1).Parcelas.Sum(Function(p) p.ValorPrincipal), 2) Then
                    resultado.AddMensagem("O valor das deduções de impostos não pode zerar o valor da venda principal.")
                End If

                If Not dtoVenda.Vendas(1).CRM Is Nothing AndAlso dtoVenda.Vendas(1).CRM.DataAssinaturaContrato > Nothing AndAlso dtoVenda.Vendas(1).CRM.DataAssinaturaContrato < dtoVenda.Vendas(1).DataDaVenda Then
                    resultado.AddMensagem("A data de assinatura do contrato de financiamento não pode ser menor que a data da venda.")
                End If

                ' Both sales must have the same number of items. The counts are compared, not the
                ' items themselves.
                If dtoVenda.Vendas(0).ItensVenda.Count <> dtoVenda.Vendas(1).ItensVenda.Count Then
                    resultado.AddMensagem($"É possível gerar as vendas apenas com a mesma quantidade de itens nas duas vendas. Quantidade de itens na venda de intermediação: {dtoVenda.Vendas(0).ItensVenda.Count}, quantidade de itens na venda principal: {dtoVenda.Vendas(1).ItensVenda.Count}.")
                End If
            End If

            ' Only clients of the intermediation sale whose CPFCNPJ is 14 characters long take
            ' part. The first such document is remembered in cpfCnpj3D, and a later different one
            ' adds the message. Return ends only the current lambda call, so each further client
            ' with a different value adds the message again. Repeats of the remembered value pass.
            dtoVenda.Vendas(0).Clientes.ForEach(Sub(c)
                                                    If c.CPFCNPJ.Length = 14 Then
                                                        If Not String.IsNullOrWhiteSpace(cpfCnpj3D) Then
                                                            If Not cpfCnpj3D = c.CPFCNPJ Then
                                                                resultado.AddMensagem($"Foi informado mais que 1 cliente com CPF 3D. O sistema não permite esse tipo de operação nas vendas geradas por intermediação.")
                                                                Return
                                                            End If
                                                        Else
                                                            cpfCnpj3D = c.CPFCNPJ
                                                        End If
                                                    End If
                                                End Sub)

            ' Sucesso becomes true only when no rule above added a message. Otherwise it keeps the
            ' value it had when the object was created.
            If resultado.QuantidadeMensagens = 0 Then
                resultado.Sucesso = True
            End If

            Return resultado
        Catch ex As Exception
            ' Throw re-raises the original exception with its stack trace. The Finally block still
            ' disposes the managers before the exception leaves the method.
            Throw
        Finally
            ' The managers are disposed on both the success path and the error path. They must not
            ' be used after this method returns.
            ger.Dispose()
            objAnexo.Dispose()
            GerVenda.Dispose()
        End Try
    End Function

#End Region

#End Region

End Class
End Namespace
