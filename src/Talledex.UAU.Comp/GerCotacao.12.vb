Option Strict Off
Option Explicit On

Imports System.Collections.Generic

Imports Talledex.UAU.Repositorio

Partial Public Class GerCotacao


    ''' <summary>
    ''' Builds and runs one DAL query over Cotacao, joined to its items, supplier rows and company,
    ''' and returns the loaded Cotacao object so the caller can walk its DefaultView.
    ''' </summary>
    Public Function ConsultarCotacoesEspecificaPorFornecedorCotacaoGeral(codigoFornecedor As Integer, codigoCotacaoGeral As Integer, Optional ByVal somenteCotagaoGeral As Boolean = False) As Repositorio.Cotacao

        Dim objCotacao As New Repositorio.Cotacao

        Try

            With objCotacao
                .Query.AddResultColumn(.ColumnNames.Empresa_cot)
                .Query.AddResultColumn(.ColumnNames.Num_cot)
                .Query.AddResultColumn(.ColumnNames.Data_cot)
                .Query.AddResultColumn(.ColumnNames.Cotador_cot)
                .Query.AddResultColumn(.ColumnNames.Status_cot)
                .Query.AddResultColumn(.ColumnNames.Tipo_cot)
                .Query.AddResultColumn(.ColumnNames.Anexos_cot)
                .Query.AddResultColumn(.ColumnNames.Descricao_cot)
                .Query.AddResultColumn(.ColumnNames.HistLanc_cot)
                .Query.AddResultColumn(.ColumnNames.CategMovFin_cot)
                .Query.AddResultColumn(.ColumnNames.NumCotG_cot)
                .Query.AddResultColumn(.ColumnNames.CasaDecQtde_Cot)
                .Query.AddResultColumn(.ColumnNames.CasaDecPreco_Cot)
                .Query.AddResultColumn(.ColumnNames.HistLancPago_cot)
                .Query.AddResultColumn(.ColumnNames.EmailResposta_cot)
                'UAU-2420 Adicionar coluna StatusWeb_cotForn
                .Query.AddResultColumn(.ColumnNames.StatusWeb_cotForn)
                .Query.AddResultColumn(.ColumnNames.Codigo_emp)
                .Query.AddResultColumn(.ColumnNames.Desc_emp)

                ' The inner join to ItensCotacao yields one row per item, and the join to
                ' CotacaoForn yields one row per supplier row of the quotation; Distinct folds
                ' identical rows back together.
                .Query.Distinct = True

                ' Every join is an inner join, so a quotation with no items, no CotacaoForn row or
                ' no matching company is left out of the result.
                .Joins.Add(.EnumJoinTables.ItensCotacao, DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins(.EnumJoinTables.ItensCotacao).Empresa_cot.JoinColumn = ItensCotacao.ColumnNames.Empresa_item
                .Joins(.EnumJoinTables.ItensCotacao).Num_cot.JoinColumn = ItensCotacao.ColumnNames.NumCot_item

                .Joins.Add(.EnumJoinTables.CotacaoForn, DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins(.EnumJoinTables.CotacaoForn).Empresa_cot.JoinColumn = CotacaoForn.ColumnNames.Empresa_cotForn
                .Joins(.EnumJoinTables.CotacaoForn).Num_cot.JoinColumn = CotacaoForn.ColumnNames.NumCot_cotForn

                .Joins.Add(.EnumJoinTables.Empresas, DAL.JoinParameter.enumJoinType.InnerJoin)
                ' The Empresas side is named by the literal column "Codigo_emp" rather than
                ' through a ColumnNames constant.
                .Joins(.EnumJoinTables.Empresas).Empresa_cot.JoinColumn = "Codigo_emp"

                Dim objItensCotacao As New Repositorio.ItensCotacao
                ' The supplier filter is taken from the Where object of a separate ItensCotacao
                ' instance and applies to the joined items, so a quotation qualifies when at least
                ' one of its items belongs to codigoFornecedor.
                objItensCotacao.Where.CodForn_item.Value = codigoFornecedor
                .Query.AddWhereParemeter(objItensCotacao.Where.CodForn_item)

                ' When somenteCotagaoGeral is True, only quotations whose numCotG_cot equals the
                ' code match. Otherwise the CASE falls back to Num_cot when numCotG_cot is null.
                ' For example, with code 50, quotation 50 with no general number matches, and so
                ' does quotation 51 whose numCotG_cot is 50.
                If somenteCotagaoGeral Then
                    .Query.AddWhereParemeter(DAL.WhereParameter.Conj.And, "numCotG_cot", SqlDbType.Int, DAL.WhereParameter.Operand.Equal, codigoCotacaoGeral)
                Else
                    .Query.AddWhereParemeter(DAL.WhereParameter.Conj.And, _
                                             "(CASE WHEN  numCotG_cot IS NULL THEN NUM_COT ELSE numCotG_cot END)",
                                             SqlDbType.Int, DAL.WhereParameter.Operand.Equal, codigoCotacaoGeral)
                End If

                ' The "AND" argument sets the conjunction used between the where parameters added
                ' above.
                .Query.Load("AND")

            End With

        Catch ex As Exception

            ' A bare Throw rethrows with the original stack trace, so callers see the DAL error
            ' unchanged.
            Throw

        End Try

        ConsultarCotacoesEspecificaPorFornecedorCotacaoGeral = objCotacao

    End Function
    ''' <summary>
    ''' Splits valorTotal into quantidadeParcelas instalments, all with delivery number 1. Each due
    ''' date is counted from the first due date plus the interval, and all but the last instalment
    ''' carry the rounded per-instalment value.
    ''' </summary>
    Public Function CalcularParcela(ByVal dataVencimentoPrimeiraParcela As DateTime, _
                                    ByVal quantidadeParcelas As Integer, _
                                    ByVal intervaloEntreParcelas As Integer, _
                                    ByVal valorTotal As Double, _
                                    ByVal codigoEmpresa As Integer _
                                    ) As List(Of Repositorio.Parcela_cotInfo)

        Dim listaParcelas As New List(Of Repositorio.Parcela_cotInfo)
        Dim valorParcela, valorTotalDiv As Double
        Dim objParcela As Repositorio.Parcela_cotInfo
        Dim strReturn As String
        Dim objGerFechamFiscal As New GerFechamFiscal()
        Dim objGerTipoVencimento As New GerTipoVencimento()

        ' "0" padded to length 3 gives "000", so the format mask below becomes "##0.000", which
        ' rounds to three decimal places.
        strReturn = "0"
        strReturn = strReturn.PadLeft(3, CChar("0"))

        Try

            ' Out-of-range input (no instalments, more than 255, or a non-positive total) does not
            ' throw: the method returns an empty list.
            If quantidadeParcelas > 0 And quantidadeParcelas <= 255 And valorTotal > 0 Then

                'Guardamos o valor total para subtrair das parcelas
                valorTotalDiv = valorTotal

                'Definindo o valor das parcelas
                valorParcela = valorTotal / quantidadeParcelas

                ' Format returns a string, which is converted back to Double under Option Strict
                ' Off. For example, 100 / 3 = 33.3333… becomes "33.333", and then 33.333.
                valorParcela = Format(valorParcela, "##0." & strReturn)

                'encontrando quantidade de parcelas
                For i As Integer = 1 To quantidadeParcelas

                    ' The due date is always dataVencimentoPrimeiraParcela plus interval × (i −
                    ' 1), never the previous instalment's adjusted date, so moving the first
                    ' instalment does not shift the later ones. With an interval of 30, instalment
                    ' 3 starts at the first date plus 60 days.
                    objParcela = New Repositorio.Parcela_cotInfo()

                    'Definindo vencimento
                    'a regra de vencimento se calcula a partir da data informada da parcela anterior 
                    '+ intervalo informado

                    objParcela.Dtvenc_parc = dataVencimentoPrimeiraParcela.AddDays((intervaloEntreParcelas * (i - 1)))

                    '29/05/2012 - REQUISITO NOVO AJUSTE PARA O DIA DE FECHAMENTO FISCAL (UAU-1794)
                    'se for a primeira parcela validar caso seja necessario ajusta a data de vencimento para respeitar o dia de fechamento fiscal
                    If i = 1 Then

                        ' Only the first instalment is checked against GerFechamFiscal's date for
                        ' the company, and it is moved only when the returned date is later than
                        ' the computed due date.
                        Dim myData As DateTime = objGerFechamFiscal.VerificaDisponibilidadeParaDataPagamento(objParcela.Dtvenc_parc, codigoEmpresa)

                        If objParcela.Dtvenc_parc < myData Then

                            objParcela.Dtvenc_parc = myData

                        End If

                    Else

                        ' Instalments after the first are passed through RetornaDataUtil for the
                        ' company, with the fixed arguments 1, "" and 0.
                        objParcela.Dtvenc_parc = objGerTipoVencimento.RetornaDataUtil(objParcela.Dtvenc_parc, 1, codigoEmpresa, "", 0)

                    End If

                    objParcela.Valorvenc_parc = valorParcela
                    ' This form always uses delivery 1; the delivery-based overload numbers
                    ' deliveries itself.
                    objParcela.NumEnt_parc = 1
                    objParcela.Parcela_parc = i

                    'recalculando o valor da parcela se for a ultima
                    If i = quantidadeParcelas Then

                        ' The last instalment takes whatever is left rather than the rounded
                        ' value, so the instalments add up to the total. For 100 in 3 instalments:
                        ' 33.333 + 33.333, leaving 33.334 for the third.
                        objParcela.Valorvenc_parc = valorTotalDiv

                    End If

                    'Aqui recalculamos o valor total para subtrair pela parcela e definir o valor pro proximo loop
                    valorTotalDiv = valorTotalDiv - objParcela.Valorvenc_parc

                    listaParcelas.Add(objParcela)

                Next

            End If

            ' Returns a new list on each call; the list is empty when the guard above rejected the
            ' input.
            CalcularParcela = listaParcelas

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Returns dataInformada unchanged for users who hold the "FIDATAPROC" alteration permission.
    ''' For everyone else it returns the later of dataInformada and an earliest date computed from
    ''' today.
    ''' </summary>
    Public Function RetornarProximaDataParcela(dataInformada As DateTime, codigoEmpresa As Integer, usuario As String) As DateTime

        Try

            Dim objGerConfiguracoesUAU As New GerConfiguracoesUAU
            Dim diasAntecipa As String
            Dim iDiasAntecipa As Integer = 0
            Dim objGerPermissoes As New GerPermissoes
            Dim objGerTipoVencimento As New GerTipoVencimento

            ' Now includes the time of day, so the comparison below can move a date that falls on
            ' the same day but at an earlier hour.
            Dim dtAtual As DateTime = Now

            If Not objGerPermissoes.UsuarioPossuiPermissao(usuario, "FIDATAPROC",
                                                           EnumPermissaoUAU.Alteracao).TemPermissao Then

                ' The company setting "WNAntecipProc" gives the number of days added to today. A
                ' blank value means 0, and a non-numeric value makes CInt throw, which propagates
                ' to the caller.
                diasAntecipa = objGerConfiguracoesUAU.ConsultaConfigEmpresa(CShort(codigoEmpresa), "WNAntecipProc", "")

                If Trim(diasAntecipa) <> "" Then
                    iDiasAntecipa = CInt(diasAntecipa)
                End If

                dtAtual = dtAtual.AddDays(iDiasAntecipa)

                ' The shifted date then goes through RetornaDataUtil with the same fixed arguments
                ' that CalcularParcela uses.
                dtAtual = objGerTipoVencimento.RetornaDataUtil(dtAtual, 1, codigoEmpresa, "", 0)

                ' The date is only ever moved later, never earlier. With WNAntecipProc = 3, a date
                ' two days from now is replaced by the adjusted date three days from now.
                If dataInformada < dtAtual Then

                    dataInformada = dtAtual

                End If

            End If

            Return dataInformada


        Catch ex As Exception

            Throw
        End Try

    End Function


    ''' <summary>
    ''' Calcular Parcelas Baseado nas Entregas que podem ter também suas parcelas.
    ''' </summary>
    ''' <param name="qtdeEntregas">Quantidade de Entregas, que podem conter parcelas.</param>
    ''' <param name="intervaloEntreEntregas">Intervalo entre entregas se tiver mais de uma.</param>
    ''' <param name="diasParaEntrega">Intervalo de dias para entrega.</param>
    ''' <param name="qtdeParcelas">Quantidade de Parcelas da Entrega.</param>
    ''' <param name="intervaloEntreParcelas">Intervalo de dias entre Parcelas da Entrega.</param>
    ''' <param name="diasParaPagamento">Intervalo de dias para pagamento.</param>
    ''' <param name="valorTotal">Valor total das parcelas</param>
    ''' <param name="numEntregaInicial">Numero inicial da entrega</param>
    ''' <returns>Um objetpo de parcelas</returns>
    Public Function CalcularParcela(ByVal codigoEmpresa As Integer,
                                    ByVal qtdeEntregas As Integer,
                                    ByVal intervaloEntreEntregas As Integer,
                                    ByVal diasParaEntrega As Integer,
                                    ByVal qtdeParcelas As Integer,
                                    ByVal intervaloEntreParcelas As Integer,
                                    ByVal diasParaPagamento As Integer,
                                    ByVal valorTotal As Double,
                                    ByVal numEntregaInicial As Integer) As List(Of Repositorio.Parcela_cotInfo)

        Dim lista As New List(Of Repositorio.Parcela_cotInfo)
        Dim objGerFechamFiscal As New GerFechamFiscal()

        Dim valorParcela, diferenca, valorFixoDasParcelas As Double

        Dim objGerTipoVencimento As New GerTipoVencimento()

        Dim dtParcela As DateTime
        ' Delivery dates start from the current moment plus diasParaEntrega, so the same arguments
        ' give different dates on different days.
        Dim dtEntrega As DateTime = Now.AddDays(diasParaEntrega)

        Dim strReturn As String = "0"
        Dim valorTotalFixo As Double

        strReturn = strReturn.PadLeft(3, CChar("0"))

        Try
            ' Unlike the other overload, this guard accepts a negative total, since it only
            ' rejects zero.
            If qtdeParcelas > 0 And qtdeParcelas <= 255 And valorTotal <> 0 Then

                'Guardamos o valor total para subtrair das parcelas
                valorTotalFixo = valorTotal

                'Definindo o valor das parcelas
                'Aqui tem uma questão, está dividindo pela quantidade de parcelas e entregas da cadeia de parcelas, acredito que o calculo de valor esteja errado.
                valorParcela = System.Math.Round(valorTotal / (qtdeParcelas * qtdeEntregas), 2, MidpointRounding.AwayFromZero)
                ' The per-instalment value is first rounded to cents and then passed through the
                ' "##0.000" mask. Each delivery's share (valorFixoDasParcelas) is valorTotal /
                ' qtdeEntregas, rounded the same way. For 100 over 2 deliveries of 3 instalments
                ' each, the instalment value is 16.67 and the share is 50.
                valorParcela = Format(valorParcela, "##0." & strReturn)

                'Lógica que define quando o valor fixo será subtraido
                valorFixoDasParcelas = Format(System.Math.Round(valorTotal / qtdeEntregas, 2, MidpointRounding.AwayFromZero), "##0." & strReturn)


                For i As Integer = 1 To qtdeEntregas

                    ' Each delivery's first instalment falls diasParaPagamento days after that
                    ' delivery, and later instalments add intervaloEntreParcelas each. With
                    ' diasParaEntrega 10, diasParaPagamento 5, an interval of 30 and
                    ' intervaloEntreEntregas 20, delivery 1 pays at +15, +45 and +75 days, and
                    ' delivery 2 pays at +35, +65 and +95.
                    dtParcela = dtEntrega.AddDays(diasParaPagamento)

                    For j As Integer = 1 To qtdeParcelas

                        'Definindo vencimento
                        'Quando a parcela atual é a última parcela de "uma" entrega dentro do intervalo de entregas, definimos
                        'a data da parcela atual, por que trata-se de outro vencimento, logo o intervalo será diferente
                        'Quando a parcela é uma parcela qualquer de cada entrega, a parcela deve respeitar o intervalo 
                        'definido.

                        Dim eli As Repositorio.Parcela_cotInfo = New Repositorio.Parcela_cotInfo()

                        eli.Dtvenc_parc = dtParcela

                        ' The adjusted working date is stored only on eli; dtParcela keeps the
                        ' unadjusted chain, so adjustments never accumulate across instalments.
                        eli.Dtvenc_parc = objGerTipoVencimento.RetornaDataUtil(eli.Dtvenc_parc, 1, codigoEmpresa, "", 0)

                        '08/04/2016 - REQUISITO NOVO (UAU-2869)
                        'Posição da parcela já validada em 'CalcularParcela', Retirada a lógica.
                        eli.Valorvenc_parc = valorParcela
                        ' All instalments of one delivery share the delivery number
                        ' numEntregaInicial, which is incremented once per delivery at the end of
                        ' the outer loop.
                        eli.NumEnt_parc = numEntregaInicial
                        eli.Parcela_parc = j

                        'Aqui recalculamos o valor total para subtrair pela parcela e definir o valor pro proximo loop
                        valorTotalFixo -= eli.Valorvenc_parc

                        'adicionando na lista de parcelas
                        lista.Add(eli)

                        ' After the last instalment of a delivery, the instalments carrying that
                        ' delivery number are summed and the cent difference from the delivery
                        ' share is added to the instalment just appended. In the example, 3 ×
                        ' 16.67 = 50.01 against a share of 50 gives −0.01, so the third instalment
                        ' becomes 16.66.
                        If j = qtdeParcelas Then
                            diferenca = System.Math.Round(valorFixoDasParcelas - lista.Where(Function(x) x.NumEnt_parc = eli.NumEnt_parc).Sum(Function(y) y.Valorvenc_parc), 2, MidpointRounding.AwayFromZero)

                            If diferenca <> 0 Then
                                ' The list was appended to just above, so LastOrDefault here is
                                ' eli, the current delivery's last instalment, and never Nothing.
                                Dim parcel As Repositorio.Parcela_cotInfo = lista.LastOrDefault()
                                parcel.Valorvenc_parc = parcel.Valorvenc_parc + diferenca
                            End If
                        End If

                        dtParcela = dtParcela.AddDays(intervaloEntreParcelas)

                    Next

                    ' After the final delivery, any remaining cent difference between valorTotal
                    ' and the whole list is absorbed by the very last instalment. In the example,
                    ' 50 + 50 = 100 leaves nothing to adjust.
                    If i = qtdeEntregas Then
                        diferenca = System.Math.Round(valorTotal - lista.Sum(Function(y) y.Valorvenc_parc), 2, MidpointRounding.AwayFromZero)

                        If diferenca <> 0 Then
                            Dim parcel As Repositorio.Parcela_cotInfo = lista.LastOrDefault()
                            parcel.Valorvenc_parc = parcel.Valorvenc_parc + diferenca
                        End If
                    End If

                    ' Moves to the next delivery date; the next pass recomputes dtParcela from
                    ' this date plus diasParaPagamento.
                    dtEntrega = dtEntrega.AddDays(intervaloEntreEntregas)

                    dtParcela = dtEntrega

                    numEntregaInicial += 1

                Next

            End If

            ' Returns an empty list when the guard rejected the input.
            CalcularParcela = lista

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Saves a quotation's instalments under one DAL transaction and returns a ResultadoExecucao
    ''' instead of throwing for expected failures. An empty list, a failed delivery generation or a
    ''' failed nested save rolls the transaction back and returns Sucesso = False with a message.
    ''' </summary>
    Public Function GravarParcelasDaCotacao(ByVal listaDeParcelas() As Repositorio.Parcela_cotInfo, ByVal cotacaoAgrupada As Boolean, ByVal intervaloEntreParcelas As Integer, ByVal loginUsuario As String) As ResultadoExecucao

        Dim objResultadoExecucao As New ResultadoExecucao

        ' The transaction manager is per thread, so the nested call below works on the same
        ' thread's manager and begins and ends its own transaction before this one commits.
        Dim tr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr
        tr.BeginTransaction()

        Try

            objResultadoExecucao.Sucesso = True

            'Tratando se a lista de parcelas vier vazia
            If listaDeParcelas.Count = 0 Then

                ' The transaction is already open at this point, so even the empty-list exit has
                ' to roll it back.
                objResultadoExecucao.Sucesso = False
                objResultadoExecucao.AddMensagem("A Lista de parcelas está vazia, processo de gravação cancelado!")

                tr.RollbackTransaction()

                Return objResultadoExecucao

            End If

            'Pegando a primeira parcela da lista e tratando
            'Se cotacao for agrupada ou não
            'Grava as parcelas direto ou através da grade de parcelas
            Dim parcela As Repositorio.Parcela_cotInfo = listaDeParcelas(0)

            ' Only the first instalment is read for the key and the first due date; in grouped
            ' mode the values of the other entries are ignored, and only their count is used.
            If cotacaoAgrupada Then

                Dim objCotacao As New Repositorio.Cotacao
                Dim objCotacaoInfo As New Repositorio.CotacaoInfo

                'Se cotação for de serviço, gravamos as parcelas depois de calcular, pois a lista de parcelas
                'vem zerada, cada cotação com suas parcelas, a cotacao pode ter 1 parcela e a outra 4

                objCotacao = ConsultarCotacoesEspecificaPorFornecedorEmpresaCotacaoGeralouEspecifica(parcela.CodForn_parc, parcela.Empresa_parc, parcela.NumCot_parc)

                Dim valorTotalCotacao As Double = 0

                ' Each row is a quotation found for the first instalment's supplier, company and
                ' quotation number. Each one is handled independently and gets its own
                ' instalments.
                While Not objCotacao.DefaultView.EOF

                    Dim listaDeParcelasCalculada As List(Of Repositorio.Parcela_cotInfo)

                    'Caso não exista um valor para pedidos salva no banco, caso contrario a tela 'Cotando' não acessará o botão
                    valorTotalCotacao = CalcularERetornarValorTotalDaCotacao(parcela.CodForn_parc, objCotacao.Empresa_cot, objCotacao.Num_cot, parcela.CondPag_parc)

                    ' Quotations whose items total zero or less get no instalments; the loop skips
                    ' them and keeps going.
                    If valorTotalCotacao > 0 Then

                        ' The number of instalments is the length of the incoming list, and they
                        ' start from the first instalment's due date. A total of 300 with 3
                        ' incoming entries and an interval of 30 yields 100, 100 and 100, due at
                        ' +0, +30 and +60 days.
                        listaDeParcelasCalculada = CalcularParcela(parcela.Dtvenc_parc, listaDeParcelas.Count, intervaloEntreParcelas, valorTotalCotacao, parcela.Empresa_parc)

                        If listaDeParcelasCalculada.Count > 0 Then

                            For Each parcelaLista As Repositorio.Parcela_cotInfo In listaDeParcelasCalculada

                                parcelaLista.CodForn_parc = parcela.CodForn_parc
                                ' Company and quotation number come from the current row, so each
                                ' recomputed set is saved under its own quotation; the supplier
                                ' and payment condition come from the incoming first instalment.
                                parcelaLista.Empresa_parc = objCotacao.GetColumn(objCotacaoInfo.ColumnNames.Empresa_cot)
                                parcelaLista.CondPag_parc = parcela.CondPag_parc
                                parcelaLista.NumCot_parc = objCotacao.GetColumn(objCotacaoInfo.ColumnNames.Num_cot)

                            Next

                            ' Recurses into the ungrouped path, which reaches the
                            ' delete-generate-insert branch. The Nothing passed for the interval
                            ' becomes 0 and is not read in that branch.
                            Dim resultadoCotacao As ResultadoExecucao = GravarParcelasDaCotacao(listaDeParcelasCalculada.ToArray, False, Nothing, loginUsuario)

                            If Not resultadoCotacao.Sucesso Then

                                ' A failure on any quotation rolls back this transaction and
                                ' returns the nested result together with its messages.
                                tr.RollbackTransaction()

                                Return resultadoCotacao

                            End If


                        End If

                    End If

                    ' Without MoveNext the While would never reach EOF.
                    objCotacao.DefaultView.MoveNext()

                End While


            Else

                Dim objGerParcela_cot As New GerParcela_cot

                ' Existing instalments for the key are removed first, so saving the same list
                ' twice does not duplicate rows; the rollback paths below cover this deletion as
                ' part of the same transaction.
                objGerParcela_cot.DeletaParcela(parcela.Empresa_parc, parcela.CodForn_parc, parcela.CondPag_parc, parcela.NumCot_parc, -1, -1)

                'Gerando Entregas para gravar parcelas
                Dim objGerentrega As New GerEntrega

                ' Deliveries must exist before the instalments are inserted. This overload
                ' generates them from the first instalment's due date.
                objResultadoExecucao = objGerentrega.GerarEntregasPorFornecedorCotacao(parcela.CodForn_parc, parcela.NumCot_parc, parcela.CondPag_parc, parcela.Dtvenc_parc, loginUsuario)

                If Not objResultadoExecucao.Sucesso Then

                    objResultadoExecucao.AddMensagem("Não foi possivel gravar parcelas pois houve uma falha na geração das entregas!")

                    tr.RollbackTransaction()

                    Return objResultadoExecucao

                Else

                    ' Each instalment is inserted one by one through GerParcela_cot, in list
                    ' order.
                    For Each p As Repositorio.Parcela_cotInfo In listaDeParcelas

                        objGerParcela_cot.InserirParcela(p)

                    Next

                End If

            End If

            ' The success message is added to whatever ResultadoExecucao
            ' GerarEntregasPorFornecedorCotacao returned, so its earlier messages are kept.
            objResultadoExecucao.Sucesso = True
            objResultadoExecucao.AddMensagem("As Parcelas foram registradas com sucesso!")

            tr.CommitTransaction()

            Return objResultadoExecucao

        Catch ex As Exception

            ' Any exception rolls the transaction back before it is rethrown, so callers never see
            ' a half-written set.
            tr.RollbackTransaction()
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Saves instalments produced by the delivery-based CalcularParcela. It follows the same
    ''' delete-then-generate-deliveries order as the other overload, but it buffers the rows and
    ''' saves them in one step.
    ''' </summary>
    Public Function GravarParcelasDaCotacao(ByVal listaDeParcelas() As Repositorio.Parcela_cotInfo, ByVal loginUsuario As String,
                                            ByVal diasEntrega As Integer, ByVal intervaloEntregas As Integer) As ResultadoExecucao

        Dim objResultadoExecucao As New ResultadoExecucao

        Dim tr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr
        tr.BeginTransaction()

        Try

            objResultadoExecucao.Sucesso = True

            'Tratando se a lista de parcelas vier vazia
            If listaDeParcelas.Count = 0 Then

                objResultadoExecucao.Sucesso = False
                objResultadoExecucao.AddMensagem("A Lista de parcelas está vazia, processo de gravação cancelado!")

                tr.RollbackTransaction()

                Return objResultadoExecucao

            End If

            ' One GerParcela_cot instance is used for the deletion, and one Parcela_cot instance
            ' collects the new rows.
            Dim objGerParcela_cot As New GerParcela_cot

            'UAU-2796 31/03/2016
            Dim objParcela_cot As New Repositorio.Parcela_cot

            'Pegando a primeira parcela da lista e tratando
            Dim parcela As Repositorio.Parcela_cotInfo = listaDeParcelas(0)

            'Se cotação for de serviço, gravamos as parcelas depois de calcular, pois a lista de parcelas
            'vem zerada, cada cotação com suas parcelas, a cotacao pode ter 1 parcela e a outra 4

            objGerParcela_cot.DeletaParcela(parcela.Empresa_parc, parcela.CodForn_parc, parcela.CondPag_parc, parcela.NumCot_parc, -1, -1)

            'Gerando Entregas para gravar parcelas
            Dim objGerentrega As New GerEntrega

            ' The delivery count passed on is the highest NumEnt_parc in the list, together with
            ' the delivery spacing and the starting delivery number looked up by key. A list
            ' numbered 3 to 5 therefore passes 5 as the count.
            objResultadoExecucao = objGerentrega.GerarEntregasPorFornecedorCotacao(parcela.Empresa_parc, parcela.CodForn_parc, parcela.NumCot_parc, parcela.CondPag_parc, loginUsuario,
                                                                                   listaDeParcelas.Max(Function(x) x.NumEnt_parc), diasEntrega, intervaloEntregas, RetornarNumEntregaInicialPorChave(parcela.Empresa_parc, parcela.CodForn_parc, parcela.NumCot_parc, parcela.CondPag_parc))
            If Not objResultadoExecucao.Sucesso Then

                objResultadoExecucao.AddMensagem("Não foi possivel gravar parcelas pois houve uma falha na geração das entregas!")

                tr.RollbackTransaction()

                Return objResultadoExecucao

            Else

                ' Rows are only added in memory here; the single Save after the loop writes them
                ' inside the open transaction, and it is reached only when delivery generation
                ' succeeded.
                For Each p As Repositorio.Parcela_cotInfo In listaDeParcelas

                    'UAU-2796 31/03/2016
                    'CalcularParcela só gera preço suficiente para a última entrega.
                    'Retirado GerParcela_cot.InserirParcela - AddNew para já enviar ao objeto, GerarEntreg.
                    'Estava duplicando entrada de Parcelas.
                    objParcela_cot.AddNew(p)
                Next

            End If

            'UAU-2796 31/03/2016
            objParcela_cot.Save(False)

            objResultadoExecucao.Sucesso = True
            objResultadoExecucao.AddMensagem("As Parcelas foram registradas com sucesso!")

            tr.CommitTransaction()

            Return objResultadoExecucao

        Catch ex As Exception

            tr.RollbackTransaction()
            Throw

        End Try

    End Function
    ''' <summary>
    ''' Sums quantity × price over the items that ConsultarItensCotacoesPorCotacaoEspecifica returns
    ''' for the supplier, quotation and payment option.
    ''' </summary>
    Public Function CalcularERetornarValorTotalDaCotacao(codigoFornecedor As Integer, codigoEmpresa As Integer, codigoCotacao As Integer, opcaoDePagamento As Integer) As Double

        Try

            Dim objGerItensCotacao As New GerItensCotacao
            Dim objItensCotacao As Repositorio.ItensCotacao

            Dim qtdeItem As Double = 0
            Dim preco As Double = 0

            Dim valorTotal As Double = 0

            ' The company code is not among the arguments of this query; the next method passes it
            ' through.
            objItensCotacao = objGerItensCotacao.ConsultarItensCotacoesPorCotacaoEspecifica(codigoFornecedor, codigoCotacao, opcaoDePagamento)

            While Not objItensCotacao.DefaultView.EOF

                qtdeItem = objItensCotacao.GetColumn("QtdeCot_item")
                preco = objItensCotacao.GetColumn("Preco_item")

                ' The running total is rounded to cents after every item, away from zero, so 1 ×
                ' 0.125 gives 0.13 instead of the banker's 0.12.
                valorTotal = System.Math.Round(valorTotal + (qtdeItem * preco), 2, MidpointRounding.AwayFromZero)

                objItensCotacao.DefaultView.MoveNext()

            End While

            Return valorTotal

        Catch ex As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Calcular e Retornar o Total de uma Cotação especifica por Fornecedor
    ''' </summary>
    Public Function CalcularERetornarValorTotalDaCotacaoPorFornecedor(codigoFornecedor As Integer, codigoEmpresa As Integer, codigoCotacao As Integer, opcaoDePagamento As Integer) As Double

        ' Same summation as CalcularERetornarValorTotalDaCotacao, except that the item query also
        ' filters by codigoEmpresa.
        Try

            Dim objGerItensCotacao As New GerItensCotacao
            Dim objItensCotacao As Repositorio.ItensCotacao

            Dim qtdeItem As Double = 0
            Dim preco As Double = 0

            Dim valorTotal As Double = 0

            objItensCotacao = objGerItensCotacao.ConsultarItensCotacoesPorCotacaoEspecificaEFornecedor(codigoEmpresa, codigoFornecedor, codigoCotacao, opcaoDePagamento)

            While Not objItensCotacao.DefaultView.EOF

                qtdeItem = objItensCotacao.GetColumn("QtdeCot_item")
                preco = objItensCotacao.GetColumn("Preco_item")

                ' Rounding happens at each step, so the result can differ by cents from rounding
                ' the exact grand total once.
                valorTotal = System.Math.Round(valorTotal + (qtdeItem * preco), 2, MidpointRounding.AwayFromZero)

                objItensCotacao.DefaultView.MoveNext()

            End While

            Return valorTotal

        Catch ex As Exception

            Throw

        End Try

    End Function
    'UAU-2796 28/03/2016
    Public Function CalcularERetornarValorTotalDaCotacaoServicoPorFornecedor(codigoFornecedor As Integer, codigoEmpresa As Integer, codigoCotacao As Integer, opcaoDePagamento As Integer) As Double

        ' Totals service items by reading ItensCotacaoserv with a hand-written SQL statement
        ' rather than through a DAL query object.
        Dim objGerItensCotacao As New GerItensCotacao
        Dim objItensCotacao As New Repositorio.ItensCotacaoServ

        Dim qtdeItem As Double = 0
        Dim preco As Double = 0

        Dim valorTotal As Double = 0

        Try

            With objItensCotacao

                ' The four integers are placed into the SQL text in the order {0} supplier, {1}
                ' quotation, {2} payment condition and {3} company. Quantities are summed per
                ' item, unit and price, and a null price counts as 0, so each returned row adds
                ' price × summed quantity.
                .LoadFromSqlRepository(String.Format("SELECT ISNULL(Preco_itemServ, 0) AS [Preco_itemServ], 
                                                SUM([QtdeCot_itemServ]) AS 'QtdeCot_itemServ'
                                                FROM ItensCotacaoserv 
                                                INNER JOIN   [Cotacao]  AS [Cotacao]  ON  ItensCotacaoserv.[Empresa_itemServ] = [Cotacao].[Empresa_cot]  
                                                AND  ItensCotacaoserv.[NumCot_itemServ] = [Cotacao].[Num_cot]   
                                                WHERE  ItensCotacaoserv.[CodForn_itemServ] = {0}  
                                                AND  ItensCotacaoserv.[NumCot_itemServ] = {1}  
                                                AND  ItensCotacaoserv.[CondPag_itemServ] = {2}  
                                                AND  ItensCotacaoserv.[Empresa_itemServ] = {3} 
                                                GROUP BY [ItemCot_itemServ], [Unid_itemServ],  
                                                [Preco_itemServ], [Empresa_itemServ], [NumCot_itemServ], [CodForn_itemServ], [CondPag_itemServ]", codigoFornecedor, codigoCotacao, opcaoDePagamento, codigoEmpresa), Nothing)

                ' Each grouped row is added to the total with the same per-step rounding to cents
                ' used by the goods-item totals.
                While Not objItensCotacao.DefaultView.EOF

                    qtdeItem = objItensCotacao.GetColumn("QtdeCot_itemServ")
                    preco = objItensCotacao.GetColumn("Preco_itemServ")

                    valorTotal = System.Math.Round(valorTotal + (qtdeItem * preco), 2, MidpointRounding.AwayFromZero)

                    objItensCotacao.DefaultView.MoveNext()

                End While

                ' Returns from inside the With block; an empty result gives 0.
                Return valorTotal

            End With

        Catch ex As Exception
            Throw

        End Try

    End Function

End Class
