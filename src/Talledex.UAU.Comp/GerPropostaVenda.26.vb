' Gathers the proposal-side helpers that link a financial control entry to a proposal's payment
' receipt, and answers validation questions about a proposal before or after its sale. Each query
' method sets equality filters on a data-access object, loads with the conditions joined by AND,
' and hands the loaded object back for the caller to read through DefaultView, with EOF meaning no
' rows matched. GravarVinculoDoControleFinanceiroComRecebimentoProposta writes the link row that
' ExisteVinculoControleFinanceiroComRecebimentoProposta and
' RetornarVinculoControleFinanceiroERecebimentoProposta later read from the same table. The
' boolean checks and ValidarTotComissaoPaga only read data and report a result; none of them
' change records.
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports Talledex.UAU.Repositorio

Partial Public Class GerPropostaVenda

#Region " Public Methods "

    ''' <summary>
    ''' Retorna o controle financeiro de taxa de cartão vinculado a uma proposta vendida
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="banco"></param>
    ''' <param name="conta"></param>
    ''' <param name="numeroControleFinanceiro"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RetornarControleFinanceiroDeTaxaCartaoDaPropostaVendida(ByVal empresa As Short,
                                                                            ByVal banco As Short,
                                                                            ByVal conta As String,
                                                                            ByVal numeroControleFinanceiro As Integer) As EntSaiEmpAplic
        ' The returned object is this one after Load, so the caller reads the matched financial
        ' entries from its DefaultView.
        Dim entSaiEmp As New EntSaiEmpAplic
        Dim propostaParcelaRecebidaCartao As New PropostaVenda

        Try
            With entSaiEmp
                ' The joins form a chain from the financial entry to the card receipt, then to the
                ' receipt, its split, the received installment and finally the proposal. The card
                ' table matches on all five key columns of the entry, and every later table
                ' matches on one number column of the table before it.
                .Joins.Add("PropostaRecebePgtoCartao", JoinParameter.enumJoinType.Inner)
                .Joins("PropostaRecebePgtoCartao").Empresa_es.JoinColumn = "Empresa_prpc"
                .Joins("PropostaRecebePgtoCartao").Banco_es.JoinColumn = "Banco_prpc"
                .Joins("PropostaRecebePgtoCartao").Conta_es.JoinColumn = "Conta_prpc"
                .Joins("PropostaRecebePgtoCartao").Num_es.JoinColumn = "NumEs_prpc"
                .Joins("PropostaRecebePgtoCartao").EntSai_es.JoinColumn = "EntSai_prpc"

                .Joins.Add("PropostaRecebePgto", JoinParameter.enumJoinType.Inner)
                ' AddJoinCondition ties this table to the previous join's column rather than to
                ' the root entity, which is what lets the chain reach PropostaVenda four steps
                ' away.
                .Joins("PropostaRecebePgto").AddJoinCondition(.Joins("PropostaRecebePgtoCartao"), PropostaRecebePgtoCartao.Parameters.NumPrpg_prpc, WhereParameter.Operand.Igual).JoinColumn = "Num_prpg"

                .Joins.Add("PropostaRecebePgtoDiv", JoinParameter.enumJoinType.Inner)
                .Joins("PropostaRecebePgtoDiv").AddJoinCondition(.Joins("PropostaRecebePgto"), PropostaRecebePgto.Parameters.Num_prpg, WhereParameter.Operand.Igual).JoinColumn = "NumPrpg_rpd"

                .Joins.Add("PropostaParcelaRecebida", JoinParameter.enumJoinType.Inner)
                .Joins("PropostaParcelaRecebida").AddJoinCondition(.Joins("PropostaRecebePgtoDiv"), PropostaRecebePgtoDiv.Parameters.NumPpr_rpd, WhereParameter.Operand.Igual).JoinColumn = "Num_ppr"

                .Joins.Add("PropostaVenda", JoinParameter.enumJoinType.Inner)
                .Joins("PropostaVenda").AddJoinCondition(.Joins("PropostaParcelaRecebida"), PropostaParcelaRecebida.Parameters.NumProp_ppr, WhereParameter.Operand.Igual).JoinColumn = "NumProp_pven"

                .Where.Empresa_es.Operator = WhereParameter.Operand.Igual
                .Where.Empresa_es.Value = empresa

                .Where.Banco_es.Operator = WhereParameter.Operand.Igual
                .Where.Banco_es.Value = banco

                .Where.Conta_es.Operator = WhereParameter.Operand.Igual
                .Where.Conta_es.Value = conta

                .Where.Num_es.Operator = WhereParameter.Operand.Igual
                .Where.Num_es.Value = numeroControleFinanceiro

                ' The entry/exit type is fixed to 1 here, while the link methods below take it as
                ' a parameter.
                .Where.EntSai_es.Operator = WhereParameter.Operand.Igual
                .Where.EntSai_es.Value = 1

                ' A separate PropostaVenda instance serves only to build a Status_pven where
                ' parameter. Adding it to entSaiEmp's query at the next step makes the filter
                ' apply to the joined proposal table, so only entries tied to a sold proposal come
                ' back.
                propostaParcelaRecebidaCartao.Where.Status_pven.Operator = WhereParameter.Operand.Igual
                propostaParcelaRecebidaCartao.Where.Status_pven.Value = EnumStatusProposta.Vendida

                .Query.AddWhereParemeter(propostaParcelaRecebidaCartao.Where.Status_pven)
            End With

            ' Every filter, the sold-status one included, is combined with AND. If no row matches,
            ' the object is still returned and its DefaultView is at EOF.
            entSaiEmp.Query.Load("AND")

            Return entSaiEmp

        Catch ex As Exception
            ' The exception is rethrown as is, and every method in this file follows the same
            ' pattern, so error handling is left to the caller.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Grava o vinculo entre o controle financeiro e o recebimento de uma proposta
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="banco"></param>
    ''' <param name="conta"></param>
    ''' <param name="numeroControleFinanceiro"></param>
    ''' <param name="tipoControleEntSai"></param>
    ''' <param name="numPropRecebePgto"></param>
    ''' <remarks></remarks>
    Public Sub GravarVinculoDoControleFinanceiroComRecebimentoProposta(ByVal empresa As Short,
                                                                       ByVal banco As Short,
                                                                       ByVal conta As String,
                                                                       ByVal numeroControleFinanceiro As Integer,
                                                                       ByVal tipoControleEntSai As Enumeradores.EntradaSaidaControleFinanceiro,
                                                                       ByVal numPropRecebePgto As String)
        Dim entSaiEmpAplicPropostaRecebePgto As New EntSaiEmpAplicPropostaRecebePgto
        Dim entSaiEmpAplicPropostaRecebePgtoInfo As New EntSaiEmpAplicPropostaRecebePgtoInfo

        Try
            entSaiEmpAplicPropostaRecebePgtoInfo.Empresa_es = empresa
            entSaiEmpAplicPropostaRecebePgtoInfo.Banco_es = banco
            entSaiEmpAplicPropostaRecebePgtoInfo.Conta_es = conta
            ' All five control key columns plus the receipt number make up the link row.
            entSaiEmpAplicPropostaRecebePgtoInfo.Num_es = numeroControleFinanceiro
            entSaiEmpAplicPropostaRecebePgtoInfo.EntSai_es = tipoControleEntSai
            ' The receipt number arrives as text and is converted here, so non-numeric text raises
            ' a FormatException before anything is inserted.
            entSaiEmpAplicPropostaRecebePgtoInfo.Num_prpg = Convert.ToInt64(numPropRecebePgto)

            ' The insert happens without checking for an existing link, so a caller that must
            ' avoid duplicates should call ExisteVinculoControleFinanceiroComRecebimentoProposta
            ' first.
            entSaiEmpAplicPropostaRecebePgto.Insert(entSaiEmpAplicPropostaRecebePgtoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Verifica se existe vinculo entre o controle financeiro e o recebimento de uma proposta
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="banco"></param>
    ''' <param name="conta"></param>
    ''' <param name="tipoControleEntSai"></param>
    ''' <param name="numPropRecebePgto"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExisteVinculoControleFinanceiroComRecebimentoProposta(ByVal empresa As Short,
                                                                           ByVal banco As Short,
                                                                           ByVal conta As String,
                                                                           ByVal tipoControleEntSai As Enumeradores.EntradaSaidaControleFinanceiro,
                                                                           ByVal numPropRecebePgto As String) As Boolean
        Dim entSaiEmpAplicPropostaRecebePgto As New EntSaiEmpAplicPropostaRecebePgto
        Dim possuiRegistro As Boolean

        Try
            ' The control number is not among the filters. The method therefore answers whether
            ' the receipt is linked to any control entry of this company, bank, account and type.
            With entSaiEmpAplicPropostaRecebePgto
                .Where.Empresa_es.Operator = WhereParameter.Operand.Igual
                .Where.Empresa_es.Value = empresa

                .Where.Banco_es.Operator = WhereParameter.Operand.Igual
                .Where.Banco_es.Value = banco

                .Where.Conta_es.Operator = WhereParameter.Operand.Igual
                .Where.Conta_es.Value = conta

                .Where.EntSai_es.Operator = WhereParameter.Operand.Igual
                .Where.EntSai_es.Value = tipoControleEntSai

                .Where.Num_prpg.Operator = WhereParameter.Operand.Igual
                ' The same text-to-Int64 conversion as in the insert, so the lookup matches the
                ' value stored there.
                .Where.Num_prpg.Value = Convert.ToInt64(numPropRecebePgto)

                .Query.Load("AND")

                ' After Load, EOF on the default view means no row matched, so any row at all
                ' counts as an existing link.
                If .DefaultView.EOF Then
                    possuiRegistro = False
                Else
                    possuiRegistro = True
                End If
            End With

            Return possuiRegistro

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorna o vinculo entre o controle financeiro e recebimento de proposta
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="banco"></param>
    ''' <param name="conta"></param>
    ''' <param name="numeroControleFinanceiro"></param>
    ''' <param name="tipoControleEntSai"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RetornarVinculoControleFinanceiroERecebimentoProposta(ByVal empresa As Short,
                                                                          ByVal banco As Short,
                                                                          ByVal conta As String,
                                                                          ByVal tipoControleEntSai As Enumeradores.EntradaSaidaControleFinanceiro,
                                                                          ByVal numeroControleFinanceiro As Integer) As EntSaiEmpAplicPropostaRecebePgto
        Dim entSaiEmpAplicPropostaRecebePgto As New EntSaiEmpAplicPropostaRecebePgto

        Try
            With entSaiEmpAplicPropostaRecebePgto
                .Where.Empresa_es.Operator = WhereParameter.Operand.Igual
                .Where.Empresa_es.Value = empresa

                .Where.Banco_es.Operator = WhereParameter.Operand.Igual
                .Where.Banco_es.Value = banco

                .Where.Conta_es.Operator = WhereParameter.Operand.Igual
                .Where.Conta_es.Value = conta

                .Where.EntSai_es.Operator = WhereParameter.Operand.Igual
                .Where.EntSai_es.Value = tipoControleEntSai

                ' This lookup goes the other way from the existence check: it filters by the
                ' control number instead of the receipt number, so the caller reads which receipt
                ' or receipts a given entry is linked to.
                .Where.Num_es.Operator = WhereParameter.Operand.Igual
                .Where.Num_es.Value = numeroControleFinanceiro

                .Query.Load("AND")

                Return entSaiEmpAplicPropostaRecebePgto
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna o vinculo entre o controle financeiro e a devolução do Recebimento
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="banco"></param>
    ''' <param name="conta"></param>
    ''' <param name="numeroControleFinanceiro"></param>
    ''' <param name="tipoControleEntSai"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RetornarVinculoControleFinanceiroEDevolucaoRecebimento(ByVal empresa As Short,
                                                                           ByVal banco As Short,
                                                                           ByVal conta As String,
                                                                           ByVal tipoControleEntSai As Enumeradores.EntradaSaidaControleFinanceiro,
                                                                           ByVal numeroControleFinanceiro As Integer) As EntSaiEmpAplicDadosProcParam
        Dim entSaiEmpAplicDadosProcParam As New EntSaiEmpAplicDadosProcParam

        Try
            ' This reads a different link table, the one with columns ending in _esdpp, but it
            ' uses the same five control key filters as the method above.
            With entSaiEmpAplicDadosProcParam
                .Where.Empresa_esdpp.Operator = WhereParameter.Operand.Igual
                .Where.Empresa_esdpp.Value = empresa

                .Where.Banco_esdpp.Operator = WhereParameter.Operand.Igual
                .Where.Banco_esdpp.Value = banco

                .Where.Conta_esdpp.Operator = WhereParameter.Operand.Igual
                .Where.Conta_esdpp.Value = conta

                .Where.EntSai_esdpp.Operator = WhereParameter.Operand.Igual
                .Where.EntSai_esdpp.Value = tipoControleEntSai

                .Where.Num_esdpp.Operator = WhereParameter.Operand.Igual
                .Where.Num_esdpp.Value = numeroControleFinanceiro

                .Query.Load("AND")
            End With

            Return entSaiEmpAplicDadosProcParam

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Valida se uma proposta com recebimento efetuado ou com boletos ativos
    ''' </summary>
    ''' <param name="numeroProposta"></param>
    ''' <param name="usuario"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PropostaPossuiRecebimentoOuBoletoAtivo(ByVal numeroProposta As Integer, ByVal usuario As String) As Boolean
        Dim propostaParcelaRecebidaCartao As New PropostaParcelaRecebida
        Dim propostaRecebAutoBoleto As New PropostaRecebAuto
        Dim pixTransacaoCobParcelasProposta As New PixTransacaoCobParcelasProposta

        Try
            ' Each of the three lookups runs in full, because the VB And below does not
            ' short-circuit.
            propostaParcelaRecebidaCartao = ConsultarPropostaParcelaRecebida(numeroProposta, usuario, "")
            propostaRecebAutoBoleto = ConsultarPropostaBoleto(numeroProposta, usuario, False)
            pixTransacaoCobParcelasProposta = ConsultarPropostaPix(numeroProposta)

            ' The result is True when at least one source has a row. For example, no installment
            ' received, no boleto, but one Pix charge makes the three EOF values True, True and
            ' False; their And is False, and Not turns that into True.
            Return Not (propostaParcelaRecebidaCartao.DefaultView.EOF And propostaRecebAutoBoleto.DefaultView.EOF And pixTransacaoCobParcelasProposta.DefaultView.EOF)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se a proposta cadastrada em mês diferente do mês da venda possui parcelas com vencimento anterior à data da venda.
    ''' </summary>
    ''' <param name="numeroProposta"></param>
    ''' <param name="dataCadastroProposta"></param>
    ''' <param name="dataVenda"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PropostaEstaComDatasDesatualizadas(ByVal numeroProposta As Integer, ByVal dataCadastroProposta As Date, ByVal dataVenda As Date) As Boolean
        Dim propostaParcela As New PropostaParcela
        Dim contemDataDesatualizada As Boolean = False

        Try
            ' DateDiff by month counts calendar month boundaries, so a proposal registered on 31
            ' January and sold on 1 February gives 1 and is checked. A sale in the same month or
            ' an earlier one gives 0 or less, and the method returns False without reading any
            ' installments.
            If DateDiff(DateInterval.Month, dataCadastroProposta, dataVenda) > 0 Then
                ' The installments are read in NumParcGer order. Because the loop below stops at
                ' the first stale date, the order only affects which installment ends the scan,
                ' not the result.
                propostaParcela = Me.ConsultarPropostaParcela(numeroProposta, EnumOrderPropostaParcela.NumParcGer, True)

                Do While Not propostaParcela.DefaultView.EOF
                    ' A sale on 15 February and an installment due 10 February give a day
                    ' difference of -5, which is stale. An installment due on the sale day itself
                    ' gives 0 and passes.
                    If DateDiff(DateInterval.Day, dataVenda, Convert.ToDateTime(propostaParcela.DefaultView.Fields("Data_ppar").Value)) < 0 Then
                        contemDataDesatualizada = True
                        Exit Do
                    End If

                    propostaParcela.MoveNext()
                Loop
            End If

            Return contemDataDesatualizada
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns String.Empty when the check passes or does not apply. Otherwise it returns a message
    ''' ending in vbCrLf, so the caller can append it to other validation messages.
    ''' </summary>
    Public Function ValidarTotComissaoPaga(ByVal proposta As PropostaVendaInfo,
                                           ByVal comissoes As PropostaComissao,
                                           ByVal itens As PropostaItens) As String
        Dim totComissao As Double
        Dim totComissaoCalc As Double
        Dim totPerc As Double

        Try
            ' The check applies only when the proposal has a commission setup number greater than
            ' zero. A null or zero number skips straight to the empty result.
            If Not proposta.IsColumnNull("NumComissao_pven") Then
                If proposta.NumComissao_pven > 0 Then
                    Dim validarTotComissao As Boolean

                    Using comissaoCadastro As New Comissao
                        comissaoCadastro.LoadByPrimaryKey(proposta.NumComissao_pven)

                        ' Any nonzero ValidarTotComissao_com turns the check on, and the Using
                        ' block disposes the setup object once the flag is read.
                        validarTotComissao = IIf(comissaoCadastro.ValidarTotComissao_com = 0, False, True)
                    End Using

                    If validarTotComissao Then
                        ' MoveFirst is needed before each loop because the caller may have left
                        ' the cursor anywhere. Both loops leave their cursors at EOF.
                        itens.DefaultView.MoveFirst()
                        Do While Not itens.DefaultView.EOF
                            ' Each item's expected commission is rounded to cents before it is
                            ' added. For example, 5 percent on a price of 1000 and a quantity of 2
                            ' gives 5 × 1000 × 2 / 100 = 100.00.
                            totComissaoCalc += Math.Round((itens.DefaultView.Fields("PorcentComissao_pit").Value * itens.DefaultView.Fields("PrecoProd_pit").Value * itens.DefaultView.Fields("Qtde_pit").Value) / 100, 2)

                            itens.MoveNext()
                        Loop

                        comissoes.DefaultView.MoveFirst()
                        Do While Not comissoes.DefaultView.EOF
                            ' Only launches of type 0 are summed, and the message below names type
                            ' 0 as the commission launches.
                            If comissoes.TipoLanc_pcs = 0 Then
                                totPerc += comissoes.PorcComissao_pcs
                                totComissao += comissoes.ValComissao_pcs
                            End If

                            comissoes.MoveNext()
                        Loop

                        ' Rounding to six places lets float sums such as 33.333333 + 33.333333 +
                        ' 33.333334 compare equal to 100. The decision rests only on the
                        ' percentage total, while the two money totals appear only in the message
                        ' text, formatted with Format "standard".
                        If Math.Round(totPerc, 6) <> Math.Round(100, 6) Then
                            Return "O total que está sendo pago na comissão no valor de " & Format(totComissao, "standard") & " está diferente " & _
                                   "do valor que deve ser pago " & Format(totComissaoCalc, "standard") & "! " & _
                                   "Por favor ajuste os valores a serem pagos na comissão, para os lançamentos do tipo 0 - Comissão." & vbCrLf
                        End If
                    End If
                End If
            End If

            ' Reached when the commission setup is missing, the check is switched off, or the
            ' percentages add up to 100.
            Return String.Empty
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
