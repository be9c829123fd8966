' Simulates the commission that a sales model would produce for a given sale value, without saving
' anything. SimularModeloComissao builds the model's installment plan, works out the total
' commission according to the calculation type, runs the validators in this class, then splits the
' amount among the distribution members and numbers the resulting commissions per position. Each
' validator returns an empty string on success or a message, and the simulation stops at the first
' non-empty message, handing it back through its ByRef argument together with an empty list. The
' Try/Catch blocks only rethrow, so exceptions reach the caller unchanged.
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.DTOs.Comissao
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Enumeradores
Imports System.Text
Namespace Gerenciadores
<ComClass()>
Partial Public Class GerComissoes
    Implements IDisposable

    Private disposedValue As Boolean

    ''' <summary>
    ''' ComClass exposes the class to COM, which creates instances through a public parameterless
    ''' constructor, so this empty constructor must stay.
    ''' </summary>
    Public Sub New()
    End Sub

#Region "Simulação de comissão"

    ''' <summary>
    ''' On success msgValidacao ends empty and the numbered commissions are returned; on any
    ''' validation failure the list is empty and msgValidacao holds the reason, so callers must
    ''' check the message rather than the list count alone.
    ''' </summary>
    Public Function SimularModeloComissao(codigoModeloVenda As Integer, valorVenda As Double, formaCalculoComissao As DTOComissaoFormaCalculo, parcelasDesconsiderar As List(Of DTOComissaoParcelasDesconsiderar), parcelasCalculo As List(Of DTOComissaoParcelasCalculo), distribuicao As List(Of DTOComissaoDistribuicao), parcelamentoDistribuicao As List(Of DTOComissaoParcelamento), ByRef msgValidacao As String) As List(Of DTOAssistenteVendaComissao)
        Dim valorComissao As Double = 0
        Dim parcelamento As New List(Of DTOAssistenteVendaParcela)
        Dim modeloVenda As New ModeloVenda
        Dim gerModeloVenda As New GerModeloVenda
        Dim comissoesRetorno As New List(Of DTOAssistenteVendaComissao)
        Dim gruposParcelas As New List(Of DTOAssistenteVendaGrupoParcela)

        Try
            modeloVenda = gerModeloVenda.ConsultarModeloVendaPorChave(codigoModeloVenda)

            ' The installment groups and the plan are both computed from the sale value and
            ' today's date, so due dates change with the day of the call, and every later step
            ' reads this same plan.
            gruposParcelas = PreencherGrupoParcelasModelo(codigoModeloVenda, Comp.Enumeradores.TipoParcelamentoModeloVenda.Contrato, valorVenda, Date.Today)

            parcelamento = GerarParcelamentoModeloVendas(gruposParcelas, modeloVenda, valorVenda)

            ' Tipo_cfc chooses the base: 0 uses the contract value and the installments to
            ' disregard, 1 uses the selected installments, 2 takes the fixed Valor_cfc. Any other
            ' value leaves valorComissao at 0, and validation then always returns a message.
            Select Case formaCalculoComissao.Tipo_cfc
                Case 0

                    valorComissao = CalcularValorComissaoValorContrato(parcelamento, formaCalculoComissao, parcelasDesconsiderar)

                Case 1
                    ' For type 1 the selected installments are checked against the plan first, so
                    ' missing installments return their messages instead of a computed value.
                    msgValidacao = ValidarExistenciaParcelasNoContrato(parcelasCalculo, parcelamento)
                    If Not String.IsNullOrEmpty(msgValidacao) Then
                        Return comissoesRetorno
                    End If

                    valorComissao = CalcularValorComissaoParcelasContrato(parcelamento, parcelasCalculo)

                Case 2
                    valorComissao = formaCalculoComissao.Valor_cfc

            End Select

            ' Validation sees the gross commission, before the fixed-share deduction below, so the
            ' non-negative check there covers the deduction made for type 2.
            msgValidacao = ValidarSimulacaoModeloComissao(distribuicao, formaCalculoComissao, valorVenda, valorComissao, parcelasCalculo, parcelamento, codigoModeloVenda)
            If Not String.IsNullOrEmpty(msgValidacao) Then
                Return comissoesRetorno
            End If

            msgValidacao = ValidarParcelamentoComissaoVersusNegocicao(distribuicao, parcelamentoDistribuicao, parcelamento)
            If Not String.IsNullOrEmpty(msgValidacao) Then
                Return comissoesRetorno
            End If

            ' For a fixed commission the fixed shares are taken out before distribution, e.g.
            ' Valor_cfc 1000 with fixed shares 300 and 200 leaves 500 to split; validation has
            ' already rejected a negative result.
            If formaCalculoComissao.Tipo_cfc = 2 Then
                'Validação do valor fixo
                valorComissao = Math.Round(valorComissao - (distribuicao.Where(Function(p) p.Tipo_cob = 1).Sum(Function(p) p.Valor_cob)), 2)
            End If

            ' Receives the net amount for type 2 and the gross amount for types 0 and 1.
            comissoesRetorno = DistribuirComissaoIntegrantes(parcelamento, valorComissao, distribuicao, parcelamentoDistribuicao, Date.Today, valorVenda)

            'Caso o tipo seja por parcelas e o contrato tenha outras parcelas, devo gerar outra comissao para o responsável não recebe comissao no fluxo
            If formaCalculoComissao.Tipo_cfc = 1 Then


                ' The seller is the distribution row with the highest NumNivel_hqe. Validation
                ' returned earlier on an empty distribution, so a row is always found here.
                Dim vendedor = (distribuicao.OrderByDescending(Function(p) p.NumNivel_hqe).FirstOrDefault)
                comissoesRetorno.AddRange(GerarComissaoParcelasContratoValorFixo(parcelasCalculo, parcelamento, vendedor))
            End If

            ' Numbering runs last so it covers both the distributed commissions and the fixed
            ' installment ones; the result comes back sorted by position code and due date.
            comissoesRetorno = AtualizarNumComissaoNaListaComissoes(comissoesRetorno)
            Return comissoesRetorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one fixed-value commission for each calculation row with Tipo_cpc = 1, all credited
    ''' to the given seller's position, payment type and process flag; other rows are skipped, and
    ''' an empty list results when none match.
    ''' </summary>
    Public Function GerarComissaoParcelasContratoValorFixo(parcelasCalculo As List(Of DTOComissaoParcelasCalculo), parcelamento As List(Of DTOAssistenteVendaParcela), vendedor As DTOComissaoDistribuicao) As List(Of DTOAssistenteVendaComissao)
        Dim listaDeComissoes As New List(Of DTOAssistenteVendaComissao)
        Dim comissao As DTOAssistenteVendaComissao

        Try

            For Each parc As DTOComissaoParcelasCalculo In parcelasCalculo

                If parc.Tipo_cpc = 1 Then

                    comissao = New DTOAssistenteVendaComissao
                    comissao.CodigoDoCargo = vendedor.CodCargo_cob
                    comissao.TipoDePagamento = vendedor.PgtoDireto_cob
                    comissao.GerarProcessoDePagamento = vendedor.GerarProcesso_cob
                    comissao.NomeDoCargo = vendedor.Descr_cad
                    comissao.ValorDaComissao = parc.Valor_cpc
                    ' The date comes from the first installment of the same type whose relative
                    ' term equals NumParc_cpc. When NumParc_cpc is zero, the first installment of
                    ' the type is used.
                    comissao.DataPrevistaPagamento = parcelamento.FirstOrDefault(Function(p) (parc.NumParc_cpc <= 0 OrElse p.PrazoRelativo = parc.NumParc_cpc) AndAlso p.TipoParcela = parc.TipoPar_cpc).DataVencimento

                    listaDeComissoes.Add(comissao)
                End If
            Next


            Return listaDeComissoes

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Commissions are sorted by position code, then due date, and numbered from 1 within each
    ''' position. Example: position A due in March and January, position B due in February gives A
    ''' January 1, A March 2, B February 1. NumeroComissao is set on the given objects, but the
    ''' sorted order exists only in the returned list.
    ''' </summary>
    Public Function AtualizarNumComissaoNaListaComissoes(comissoes As List(Of DTOAssistenteVendaComissao)) As List(Of DTOAssistenteVendaComissao)

        Dim numeoComissao As Integer = 1
        Dim cargoAntigo As String

        Try


            comissoes = comissoes.OrderBy(Function(p) p.CodigoDoCargo).ThenBy(Function(p) p.DataPrevistaPagamento).ToList

            cargoAntigo = String.Empty

            For Each comissao As DTOAssistenteVendaComissao In comissoes
                ' A change of position code restarts the count, which is why the sort by position
                ' must come first.
                If comissao.CodigoDoCargo <> cargoAntigo Then

                    numeoComissao = 1
                    cargoAntigo = comissao.CodigoDoCargo
                End If
                comissao.NumeroComissao = numeoComissao
                numeoComissao += 1
            Next

            Return comissoes

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks run in a fixed order and the first failure returns its single message. Order matters:
    ''' a commission equal to or above the sale value is reported before a zero commission.
    ''' </summary>
    Public Function ValidarSimulacaoModeloComissao(distribuicao As List(Of DTOComissaoDistribuicao), formaCalculoComissao As DTOComissaoFormaCalculo, valorVenda As Double, valorComissao As Double, parcelasCalculo As List(Of DTOComissaoParcelasCalculo), parcelamento As List(Of DTOAssistenteVendaParcela), codigoModeloVenda As Integer) As String
        Dim painelMsgBuilder As New StringBuilder
        Dim gerModeloVenda As New GerModeloVenda
        Dim vl_total As Double

        Try
            If distribuicao.Count = 0 Then
                painelMsgBuilder.Append("A distribuição do modelo de comissão não está preenchida.")
                Return painelMsgBuilder.ToString
            End If

            ' Only types 0 and 2 read Valor_cfc; type 1 takes its value from the installments, so
            ' a zero Valor_cfc is allowed there.
            If formaCalculoComissao.Tipo_cfc = 0 OrElse formaCalculoComissao.Tipo_cfc = 2 Then
                If formaCalculoComissao.Valor_cfc = 0 Then
                    painelMsgBuilder.Append("O percentual ou valor da comissão não foi informado na forma de cálculo.")
                    Return painelMsgBuilder.ToString
                End If
            End If

            ' A plan with any installment of zero or negative principal means the sale value is
            ' too small to spread over the model's required installments.
            If parcelamento.Any(Function(p) p.ValorPrincipal <= 0) Then
                painelMsgBuilder.Append("Não foi possível simular pois o valor da venda é muito pequeno para a quantidade de parcelas exigida pelo modelo de venda selecionado.")
                Return painelMsgBuilder.ToString
            End If

            If valorComissao >= valorVenda Then
                painelMsgBuilder.Append("O valor da comissão não pode ser maior ou igual ao valor da venda.")
                Return painelMsgBuilder.ToString
            End If

            If valorComissao = 0 Then
                painelMsgBuilder.Append("Não foi possível calcular o valor da comissão de acordo com as configurações da forma de cálculo e dos parâmetros do modelo de venda.")
                Return painelMsgBuilder.ToString
            End If

            ' The fixed shares (Tipo_cob = 1) must fit inside the commission, e.g. a commission of
            ' 500 with fixed shares 300 and 250 gives -50 and is rejected.
            If Math.Round(valorComissao - (distribuicao.Where(Function(p) p.Tipo_cob = 1).Sum(Function(p) p.Valor_cob)), 2) < 0 Then
                painelMsgBuilder.Append("O valor fixo das distribuições não pode ser maior que o valor calculado da comissão.")
                Return painelMsgBuilder.ToString
            End If

            ' The total of the model's fixed installments is computed as of today; a sale value
            ' below it cannot cover them.
            vl_total = gerModeloVenda.CalculaValorTotalParcelasFixasModeloDeVendas(codigoModeloVenda, 0, Nothing, Date.Today, "", "")
            If valorVenda < vl_total Then
                painelMsgBuilder.Append("Não foi possível simular pois o valor das parcelas fixas do modelo de vendas é maior que o valor da venda.")
                Return painelMsgBuilder.ToString
            End If

            Return String.Empty

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only distributions with RegraLiberacao_cob = 1 and release rows with FormaLiberacao_cop = 2
    ''' for the same position are checked. Each release row falls into a case by whether it names an
    ''' installment type and whether NumParcelaVenda_cop is zero or positive, and the first failing
    ''' case returns its message.
    ''' </summary>
    Private Function ValidarParcelamentoComissaoVersusNegocicao(distribuicao As List(Of DTOComissaoDistribuicao), parcelamentoDistribuicao As List(Of DTOComissaoParcelamento), parcelamento As List(Of DTOAssistenteVendaParcela)) As String
        Dim painelMsgBuilder As New StringBuilder
        Dim qtdParcelasContrato As Integer
        Dim liberacoes As List(Of DTOComissaoParcelamento)
        Dim qtdParcelasComissao As Integer
        Dim parcela As Parcelas

        Try
            qtdParcelasContrato = parcelamento.Count

            ' GroupBy followed by SelectMany keeps every row with NumLib_cop = 0, only reordered
            ' by position, so the count made from it below spans all positions, not just the
            ' current one.
            liberacoes = parcelamentoDistribuicao.GroupBy(Function(p) p.CodCargo_cop).SelectMany(Function(a) a.Where(Function(b) b.NumLib_cop = 0)).ToList

            For Each distrib As DTOComissaoDistribuicao In distribuicao

                If distrib.RegraLiberacao_cob = 1 Then

                    For Each liberacao As DTOComissaoParcelamento In parcelamentoDistribuicao

                        If liberacao.FormaLiberacao_cop = 2 AndAlso distrib.CodCargo_cob = liberacao.CodCargo_cop Then

                            ' Type set and number zero: the plan only needs some installment of
                            ' that type. The type's description is loaded just for the message
                            ' text.
                            If liberacao.TipoPar_cop <> String.Empty And liberacao.NumParcelaVenda_cop = 0 Then
                                parcela = New Parcelas
                                parcela.LoadByPrimaryKey(liberacao.TipoPar_cop)

                                If parcelamento.Exists(Function(p) p.TipoParcela = liberacao.TipoPar_cop) = False Then

                                    painelMsgBuilder.Append(String.Format("Existe uma liberação de parcelamento de comissão condicionada para o tipo de parcela '{0} - {1}'", liberacao.TipoPar_cop, parcela.Descricao_par))
                                    painelMsgBuilder.Append(", porém este tipo não existe no seu parcelamento, verifique sua negociação, ")
                                    painelMsgBuilder.Append("ela precisa ter esse tipo de parcela para utilizar esse modelo de comissão.")
                                    Return painelMsgBuilder.ToString
                                End If
                            End If

                            ' Type set and number positive: the plan needs that exact type and
                            ' installment number.
                            If liberacao.TipoPar_cop <> String.Empty And liberacao.NumParcelaVenda_cop > 0 Then
                                If parcelamento.Exists(Function(p) p.TipoParcela = liberacao.TipoPar_cop AndAlso p.NumeroParcela = liberacao.NumParcelaVenda_cop) = False Then
                                    parcela = New Parcelas
                                    parcela.LoadByPrimaryKey(liberacao.TipoPar_cop)

                                    painelMsgBuilder.Append(String.Format("Existe uma liberação de parcelamento de comissão condicionada para o tipo de parcela '{0} - {1}', ", liberacao.TipoPar_cop, parcela.Descricao_par))
                                    painelMsgBuilder.Append(String.Format("número de parcela '{0}', porém esse tipo e número de parcela não existe na sua negociação", liberacao.NumParcelaVenda_cop))
                                    painelMsgBuilder.Append(", verifique sua negociação, ela precisa ter esse tipo de parcela e número de parcela, para utilizar esse modelo de comissão.")
                                    Return painelMsgBuilder.ToString
                                End If
                            End If

                            'Validar quantidade mínima de parcelas do contrato
                            If liberacao.TipoPar_cop = String.Empty And liberacao.NumParcelaVenda_cop = 0 Then
                                ' Every counted row is one that names a type or a positive number,
                                ' i.e. all rows except those with an empty type and zero number.
                                ' Example: three such rows against a two-installment contract
                                ' fails with 3 and 2 in the message.
                                qtdParcelasComissao = liberacoes.Where(Function(p) p.FormaLiberacao_cop = 2 AndAlso (p.TipoPar_cop <> String.Empty Or (p.TipoPar_cop = String.Empty AndAlso p.NumParcelaVenda_cop > 0))).Count

                                If qtdParcelasContrato < qtdParcelasComissao Then

                                    painelMsgBuilder.Append(String.Format("Existe uma liberação de parcelamento de comissão condicionada recebimento de '{0}' parcelas do contrato, e seu contrato possui apenas '{1}' parcelas, verifique sua negociação, ela precisa ter no mínimo essa quantidade de parcelas para que a comissão possa ser gerada corretamente utilizando esse modelo de comissão.", qtdParcelasComissao, qtdParcelasContrato))
                                    Return painelMsgBuilder.ToString
                                End If
                            End If

                            ' No type and a positive number: the number only has to be within the
                            ' contract's installment count, e.g. number 5 with a 4-installment
                            ' plan fails.
                            If liberacao.TipoPar_cop = String.Empty And liberacao.NumParcelaVenda_cop > 0 Then
                                If liberacao.NumParcelaVenda_cop > qtdParcelasContrato Then

                                    painelMsgBuilder.Append(String.Format("Existe uma liberação de parcelamento de comissão condicionada recebimento da parcela de número '{0}', e seu contrato possui apenas '{1}' parcelas, verifique sua negociação, ela precisa ter no mínimo essa quantidade de parcelas para que a comissão possa ser gerada corretamente utilizando esse modelo de comissão.", liberacao.NumParcelaVenda_cop, qtdParcelasContrato))
                                    Return painelMsgBuilder.ToString
                                End If
                            End If

                        End If
                    Next
                End If
            Next
            ' Nothing is appended unless a check fails, and every failure returns at once, so
            ' reaching here returns an empty string.
            Return painelMsgBuilder.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Unlike the other validators, this collects every missing installment, one per line, before
    ''' returning. Rows with a positive NumParc_cpc must match both code and number; others match on
    ''' code alone. ToUpper changes only the message text, not the comparison.
    ''' </summary>
    Private Function ValidarExistenciaParcelasNoContrato(parcelasCalculo As List(Of DTOComissaoParcelasCalculo), parcelamento As List(Of DTOAssistenteVendaParcela)) As String
        Dim painelMsgBuilder As New StringBuilder
        Try

            ' An empty list returns a message at once, since type 1 cannot be calculated without
            ' selected installments.
            If parcelasCalculo.Count = 0 Then
                painelMsgBuilder.Append("Não existem parcelas configuradas na forma de cálculo. Validação parcelas no contrato sendo chamada errada.")
                Return painelMsgBuilder.ToString
            End If

            For Each parc As DTOComissaoParcelasCalculo In parcelasCalculo

                If parc.NumParc_cpc > 0 Then
                    If Not parcelamento.Exists(Function(w) w.CodigoDaParcela = parc.TipoPar_cpc AndAlso w.NumeroParcela = parc.NumParc_cpc) Then
                        painelMsgBuilder.AppendLine(String.Format("A parcela do tipo '{0}' e número {1} foi informada para cálculo, mas ela não está presente no parcelamento do contrato.", parc.TipoPar_cpc.ToUpper, parc.NumParc_cpc))
                    End If
                Else
                    If Not parcelamento.Exists(Function(w) w.CodigoDaParcela = parc.TipoPar_cpc) Then
                        painelMsgBuilder.AppendLine(String.Format("A parcela do tipo '{0}' foi informada para cálculo, mas ela não está presente no parcelamento do contrato.", parc.TipoPar_cpc.ToUpper))
                    End If
                End If

            Next

            ' Any appended line means at least one installment was missing, and the whole set of
            ' lines is returned.
            If painelMsgBuilder.ToString.Length > 0 Then
                Return painelMsgBuilder.ToString
            End If

            Return String.Empty

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
End Namespace
