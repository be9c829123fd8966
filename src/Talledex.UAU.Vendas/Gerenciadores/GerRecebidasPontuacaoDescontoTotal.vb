' Builds the list of installment records used to receive a sale with a discount campaign, and
' queries single open installments that can be received as the campaign's discount installment.
' The two public list builders take the received installments of one sale and fetch its open
' scoring installments. They fill the group discount through
' PreencherOGrupoDeDescontoDasParcelasDaVenda or its Dinamico variant, then run
' CalcularValorDasParcelasDeDeconto on the group rows only. DefinirDescontoNaParcelaDoGrupo always
' runs last, moving each group row's net received value onto another row as discount. The two
' RetornarParcelaDeDescontoTotal functions build ad hoc SQL and return one DTO, left at its
' defaults when no row matches.
Namespace Gerenciadores
Partial Public Class GerRecebidasPontuacaoDesconto

    ''' <summary>
    ''' The incoming list must not be empty. Company, obra, sale number and receipt date are all
    ''' read from its first element, so every element is expected to belong to the same sale.
    ''' </summary>
    Public Function RetornarListaDeParcelasPontuacaoDesconto(listaDeParcelasRecebidasDaVenda As List(Of DTOs.Desconto.DTODescontoParcela),
                                                 dataDeCalculo As Date,
                                                 dataDeCorrecao As Date,
                                                 antecipacao As Boolean,
                                                 formaPagamento As String) As List(Of DTOs.Desconto.DTODescontoParcela)
        Try
            Dim listaDeTiposDeParcelas As New List(Of String)
            Dim listaDeParcelasPontuacaoDesconto As New List(Of DTOs.Desconto.DTODescontoParcela)
            Dim listaDeParcelasARetornar As New List(Of DTOs.Desconto.DTODescontoParcela)

            ' First throws InvalidOperationException on an empty list, which the Catch below
            ' rethrows unchanged.
            Dim dtoDaParcela = listaDeParcelasRecebidasDaVenda.First
            ' The campaign is found from the first installment's company, obra and receipt date;
            ' that number drives the campaign load, the list of installment types and the value
            ' calculation below.
            Dim numeroDaCampanhaVigente = Me.BuscarNumeroDaCampanhaDeDescontoTotalUltimaParcelaVigente(dtoDaParcela.Empresa,
                                                                                                       dtoDaParcela.Obra,
                                                                                                       dtoDaParcela.DataDeRecebimento)

            Dim campanhaDesconto As New Repositorio.CampanhaDesconto
            ' The loaded campaign supplies two settings read later: PontuaAtrasadas_cd picks the
            ' flag for the open-installment search, and TipoDesconto_cd picks which group rows get
            ' their value calculated.
            campanhaDesconto.LoadByPrimaryKey(numeroDaCampanhaVigente)

            ' The two branches differ only in the Boolean passed as the last argument, which
            ' mirrors PontuaAtrasadas_cd.
            If campanhaDesconto.PontuaAtrasadas_cd Then
                listaDeParcelasPontuacaoDesconto = Me.RetornarParcelasRecebidasPontuacaoDescontoEmAberto(
                    dtoDaParcela.Empresa,
                    dtoDaParcela.Obra,
                    dtoDaParcela.NumVenda, True)
            Else
                listaDeParcelasPontuacaoDesconto = Me.RetornarParcelasRecebidasPontuacaoDescontoEmAberto(
                    dtoDaParcela.Empresa,
                    dtoDaParcela.Obra,
                    dtoDaParcela.NumVenda, False)
            End If

            Dim gerCampanha As New GerCampanhaDesconto
            ' These installment types come from the same campaign number and are handed to the
            ' group fill.
            listaDeTiposDeParcelas = gerCampanha.RetornarTiposDeParcelasDaCampanhaDeDesconto(numeroDaCampanhaVigente)

            ' The first installment's receipt date is the single reference date used for every
            ' installment in the received list.
            Me.MarcarParcelasRecebidasEmDiaOuEmAtraso(listaDeParcelasRecebidasDaVenda, dtoDaParcela.DataDeRecebimento)

            Dim listaDeParcelasARetornarSoComDescontoPreenchidoNoGrupo = New List(Of DTOs.Desconto.DTODescontoParcela)
            ' The group fill receives the open scoring installments, the received installments,
            ' the campaign's types and the campaign number, and its result replaces the empty list
            ' created just above.
            listaDeParcelasARetornarSoComDescontoPreenchidoNoGrupo = PreencherOGrupoDeDescontoDasParcelasDaVenda(listaDeParcelasPontuacaoDesconto,
                                                      listaDeParcelasRecebidasDaVenda,
                                                      listaDeTiposDeParcelas,
                                                      dataDeCorrecao,
                                                      antecipacao,
                                                      formaPagamento,
                                                      numeroDaCampanhaVigente)

            ' A TipoDesconto_cd of 2 calculates only the rows marked DescontoDinamico; any other
            ' value calculates only DescontoTotal rows. For example, a campaign with type 1 leaves
            ' DescontoDinamico rows uncalculated.
            If campanhaDesconto.TipoDesconto_cd = 2 Then
                'Chamo essa rotina para calcular o valor a receber, depois de ter preenchido o desconto dos grupos.
                Me.CalcularValorDasParcelasDeDeconto(listaDeParcelasARetornarSoComDescontoPreenchidoNoGrupo.
                                                     Where(Function(p) p.TipoDeRecebimento = Enumeradores.EnumeradoresVenda.TipoRecebimentoPontuacao.DescontoDinamico).ToList,
                                                     dataDeCalculo, dataDeCorrecao,
                                                     antecipacao, numeroDaCampanhaVigente)
            Else
                'Chamo essa rotina para calcular o valor a receber, depois de ter preenchido o desconto dos grupos.
                Me.CalcularValorDasParcelasDeDeconto(listaDeParcelasARetornarSoComDescontoPreenchidoNoGrupo.
                                                     Where(Function(p) p.TipoDeRecebimento = Enumeradores.EnumeradoresVenda.TipoRecebimentoPontuacao.DescontoTotal).ToList,
                                                     dataDeCalculo, dataDeCorrecao,
                                                     antecipacao, numeroDaCampanhaVigente)
            End If

            ' Must follow the value calculation, because it moves each group row's already
            ' calculated ValorLiquidoRecebido onto another row.
            Me.DefinirDescontoNaParcelaDoGrupo(listaDeParcelasARetornarSoComDescontoPreenchidoNoGrupo)

            Return listaDeParcelasARetornarSoComDescontoPreenchidoNoGrupo

        Catch ex As Exception
            ' Throw without an argument rethrows the original exception with its stack trace
            ' intact.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same pipeline without a campaign lookup: installments are marked before the open ones are
    ''' fetched, the late-installment flag is always True, only DescontoDinamico rows are
    ''' calculated, and campaign number 0 is passed to the calculation.
    ''' </summary>
    Public Function RetornarListaDeParcelasPontuacaoDescontoDinamico(listaDeParcelasRecebidasDaVenda As List(Of DTOs.Desconto.DTODescontoParcela),
                                             dataDeCalculo As Date,
                                             dataDeCorrecao As Date,
                                             antecipacao As Boolean,
                                             formaPagamento As String) As List(Of DTOs.Desconto.DTODescontoParcela)
        Try
            Dim listaDeParcelasPontuacaoDesconto As New List(Of DTOs.Desconto.DTODescontoParcela)
            Dim listaDeParcelasARetornar As New List(Of DTOs.Desconto.DTODescontoParcela)

            ' As in the total variant, an empty list makes First throw, and all company, obra,
            ' sale and date values come from this first element.
            Dim dtoDaParcela = listaDeParcelasRecebidasDaVenda.First

            Me.MarcarParcelasRecebidasEmDiaOuEmAtraso(listaDeParcelasRecebidasDaVenda, dtoDaParcela.DataDeRecebimento)

            ' True is passed unconditionally here, whereas the total variant takes it from the
            ' campaign's PontuaAtrasadas_cd.
            listaDeParcelasPontuacaoDesconto = Me.RetornarParcelasRecebidasPontuacaoDescontoEmAberto(
                dtoDaParcela.Empresa,
                dtoDaParcela.Obra,
                dtoDaParcela.NumVenda, True)

            Dim listaDeParcelasARetornarSoComDescontoPreenchidoNoGrupo = New List(Of DTOs.Desconto.DTODescontoParcela)
            listaDeParcelasARetornarSoComDescontoPreenchidoNoGrupo = PreencherOGrupoDeDescontoDasParcelasDaVendaDinamico(listaDeParcelasPontuacaoDesconto,
                                                      listaDeParcelasRecebidasDaVenda,
                                                      dataDeCorrecao,
                                                      antecipacao,
                                                      formaPagamento)

            'Chamo essa rotina para calcular o valor a receber, depois de ter preenchido o desconto dos grupos.
            Me.CalcularValorDasParcelasDeDeconto(listaDeParcelasARetornarSoComDescontoPreenchidoNoGrupo.
                                                     Where(Function(p) p.TipoDeRecebimento = Enumeradores.EnumeradoresVenda.TipoRecebimentoPontuacao.DescontoDinamico).ToList,
                                                 dataDeCalculo, dataDeCorrecao,
                                                 antecipacao, 0)

            ' Runs after the calculation so the moved amount is the calculated net value of each
            ' group row.
            Me.DefinirDescontoNaParcelaDoGrupo(listaDeParcelasARetornarSoComDescontoPreenchidoNoGrupo)

            Return listaDeParcelasARetornarSoComDescontoPreenchidoNoGrupo
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorna a parcela de desconto total para ser recebida como se fosse uma parcela de pontuação de desconto.
    ''' </summary>
    Public Function RetornarParcelaDeDescontoTotal(empresa As Int16,
                                                   obra As String,
                                                   numeroDaVenda As Integer,
                                                   listaDeTiposDeParcelas As List(Of String),
                                                   ListaDeParcelasRecebidasDaVenda As List(Of DTOs.Desconto.DTODescontoParcela),
                                                   TipoRecebimento As Int32,
                                                   ultimaParcela As Integer) As DTOs.Desconto.DTODescontoParcela
        ' The query text is concatenated rather than parameterised, so every string value inserted
        ' below has its single quotes doubled first.
        Dim strSqlSelect As New Text.StringBuilder
        Dim contasReceber As New Repositorio.ContasReceber

        Try
            strSqlSelect.Clear()
            ' TOP 1 together with the ORDER BY chosen further down makes the query return at most
            ' the single installment that sorts first.
            strSqlSelect.Append("SELECT TOP 1 * ")
            strSqlSelect.Append("FROM VwContasReceberBoleto ")
            strSqlSelect.Append("LEFT JOIN DicobWeb ")
            strSqlSelect.Append("   ON  Empresa_prc    = Empresa_dcw ")
            strSqlSelect.Append("   AND Obra_Prc       = Obra_dcw ")
            strSqlSelect.Append("   AND NumVend_prc    = NumVen_dcw ")
            strSqlSelect.Append("   AND NumParc_Prc    = NumParc_dcw ")
            strSqlSelect.Append("   AND NumParcGer_Prc = NumParcGer_dcw ")
            strSqlSelect.Append("   AND Tipo_Prc       = TipoParc_dcw ")
            ' The LEFT JOIN combined with IS NULL keeps only installments that have no DicobWeb
            ' row matching on all six key columns.
            strSqlSelect.Append("WHERE Empresa_dcw IS NULL ")
            strSqlSelect.Append("AND (")
            strSqlSelect.Append(String.Format("     Empresa_prc = {0} ", empresa))
            strSqlSelect.Append(String.Format(" AND Obra_Prc    ='{0}' ", Replace(obra, "'", "''")))
            strSqlSelect.Append(String.Format(" AND NumVend_prc = {0} ", numeroDaVenda))
            ' Only installments with EmBancoPrc equal to 0 are eligible.
            strSqlSelect.Append(" AND EmBancoPrc  = 0 ")
            strSqlSelect.Append(")")
            strSqlSelect.Append("AND Tipo_Prc IN ")
            strSqlSelect.Append("( ")

            ' Each type is written as a quoted literal followed by a comma, with quotes doubled.
            For Each tipoDeParcela As String In listaDeTiposDeParcelas
                strSqlSelect.Append(String.Format("'{0}',", Replace(tipoDeParcela, "'", "''")))
            Next

            ' The closing empty literal absorbs the trailing comma, so types A and B give IN
            ' ('A','B',''), and an empty type list gives IN ('') which matches only a blank
            ' Tipo_Prc.
            strSqlSelect.Append("'')")

            ' Each already received installment adds an AND NOT clause on its NumParc, NumParcGer
            ' and TipoParc, so it cannot be chosen again.
            For Each parcelasJaRecebidas As DTOs.Desconto.DTODescontoParcela In ListaDeParcelasRecebidasDaVenda
                strSqlSelect.Append(String.Format("AND NOT ( NumParc_Prc = {0} AND NumParcGer_Prc = {1} AND Tipo_Prc = '{2}')",
                                                       parcelasJaRecebidas.NumParc,
                                                       parcelasJaRecebidas.NumParcGer,
                                                       Replace(parcelasJaRecebidas.TipoParc, "'", "''")))
            Next

            ' A descending Data_Prc order is chosen when ultimaParcela is 1, or when it is 0 and
            ' TipoRecebimento is below 3. For example, 0 with type 2 sorts descending and takes
            ' the latest, 0 with type 3 sorts ascending and takes the earliest, and 2 with any
            ' type sorts ascending.
            If (ultimaParcela = 0 And TipoRecebimento < 3) Or ultimaParcela = 1 Then
                strSqlSelect.Append("ORDER BY Data_Prc DESC, Valor_Prc, NumParc_Prc DESC;")
            Else
                strSqlSelect.Append("ORDER BY Data_Prc, Valor_Prc, NumParc_Prc DESC;")
            End If

            Dim dtoParc As New DTOs.Desconto.DTODescontoParcela
            ' The finished SQL is sent as plain command text with no parameters.
            Dim recordsetDesconto = contasReceber.LoadSqlRecordset(strSqlSelect.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
            With recordsetDesconto

                ' When nothing matches, the DTO is returned with only its defaults set.
                If Not .EOF Then

                    ' The sale key fields are copied from the row as stored, so the DTO identifies
                    ' exactly the installment the query chose.
                    dtoParc.Empresa = .Fields("Empresa_prc").Value
                    dtoParc.Obra = .Fields("Obra_Prc").Value
                    dtoParc.NumVenda = .Fields("NumVend_prc").Value
                    dtoParc.NumParc = .Fields("NumParc_Prc").Value
                    dtoParc.NumParcGer = .Fields("NumParcGer_Prc").Value
                    dtoParc.TipoParc = .Fields("Tipo_Prc").Value
                    ' The row is marked to be received with discount, tagged with the caller's
                    ' TipoRecebimento and flagged for campaign processing; a default DTO never
                    ' gets these settings.
                    dtoParc.OrigemDesconto = DTOs.Desconto.DTODescontoParcela.OrigemDaParcela.VaiReceberComDesconto
                    dtoParc.TipoDeRecebimento = TipoRecebimento
                    dtoParc.ProcessarCampanhaDeDesconto = True

                End If

            End With

            Return dtoParc

        Catch ex As Exception
            ' Any failure while building or running the query is passed on to the caller.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Identical query to RetornarParcelaDeDescontoTotal, except that the sort direction depends
    ''' only on ultimaParcela; TipoRecebimento is only stored on the result.
    ''' </summary>
    Public Function RetornarParcelaDeDescontoTotalDinamico(empresa As Int16,
                                                   obra As String,
                                                   numeroDaVenda As Integer,
                                                   listaDeTiposDeParcelas As List(Of String),
                                                   ListaDeParcelasRecebidasDaVenda As List(Of DTOs.Desconto.DTODescontoParcela),
                                                   TipoRecebimento As Int32,
                                                   ultimaParcela As Integer) As DTOs.Desconto.DTODescontoParcela
        Dim strSqlSelect As New Text.StringBuilder
        Dim contasReceber As New Repositorio.ContasReceber

        Try
            strSqlSelect.Clear()
            strSqlSelect.Append("SELECT TOP 1 * ")
            strSqlSelect.Append("FROM VwContasReceberBoleto ")
            strSqlSelect.Append("LEFT JOIN DicobWeb ")
            strSqlSelect.Append("   ON  Empresa_prc    = Empresa_dcw ")
            strSqlSelect.Append("   AND Obra_Prc       = Obra_dcw ")
            strSqlSelect.Append("   AND NumVend_prc    = NumVen_dcw ")
            strSqlSelect.Append("   AND NumParc_Prc    = NumParc_dcw ")
            strSqlSelect.Append("   AND NumParcGer_Prc = NumParcGer_dcw ")
            strSqlSelect.Append("   AND Tipo_Prc       = TipoParc_dcw ")
            strSqlSelect.Append("WHERE Empresa_dcw IS NULL ")
            strSqlSelect.Append("AND (")
            strSqlSelect.Append(String.Format("     Empresa_prc = {0} ", empresa))
            strSqlSelect.Append(String.Format(" AND Obra_Prc    ='{0}' ", Replace(obra, "'", "''")))
            strSqlSelect.Append(String.Format(" AND NumVend_prc = {0} ", numeroDaVenda))
            strSqlSelect.Append(" AND EmBancoPrc  = 0 ")
            strSqlSelect.Append(")")
            strSqlSelect.Append("AND Tipo_Prc IN ")
            strSqlSelect.Append("( ")

            For Each tipoDeParcela As String In listaDeTiposDeParcelas
                strSqlSelect.Append(String.Format("'{0}',", Replace(tipoDeParcela, "'", "''")))
            Next

            strSqlSelect.Append("'')")

            For Each parcelasJaRecebidas As DTOs.Desconto.DTODescontoParcela In ListaDeParcelasRecebidasDaVenda
                strSqlSelect.Append(String.Format("AND NOT ( NumParc_Prc = {0} AND NumParcGer_Prc = {1} AND Tipo_Prc = '{2}')",
                                                       parcelasJaRecebidas.NumParc,
                                                       parcelasJaRecebidas.NumParcGer,
                                                       Replace(parcelasJaRecebidas.TipoParc, "'", "''")))
            Next

            ' ultimaParcela 1 sorts Data_Prc descending and takes the latest eligible installment;
            ' every other value, including 0, sorts ascending and takes the earliest.
            If ultimaParcela = 1 Then
                strSqlSelect.Append("ORDER BY Data_Prc DESC, Valor_Prc, NumParc_Prc DESC;")
            Else
                strSqlSelect.Append("ORDER BY Data_Prc, Valor_Prc, NumParc_Prc DESC;")
            End If

            Dim dtoParc As New DTOs.Desconto.DTODescontoParcela
            Dim recordsetDesconto = contasReceber.LoadSqlRecordset(strSqlSelect.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
            With recordsetDesconto

                ' With no matching row the DTO keeps its defaults, including an unset
                ' ProcessarCampanhaDeDesconto.
                If Not .EOF Then

                    dtoParc.Empresa = .Fields("Empresa_prc").Value
                    dtoParc.Obra = .Fields("Obra_Prc").Value
                    dtoParc.NumVenda = .Fields("NumVend_prc").Value
                    dtoParc.NumParc = .Fields("NumParc_Prc").Value
                    dtoParc.NumParcGer = .Fields("NumParcGer_Prc").Value
                    dtoParc.TipoParc = .Fields("Tipo_Prc").Value
                    dtoParc.OrigemDesconto = DTOs.Desconto.DTODescontoParcela.OrigemDaParcela.VaiReceberComDesconto
                    dtoParc.TipoDeRecebimento = TipoRecebimento
                    dtoParc.ProcessarCampanhaDeDesconto = True

                End If

            End With

            Return dtoParc

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Preenche o desconto da parcela do grupo.
    ''' </summary>
    Private Sub DefinirDescontoNaParcelaDoGrupo(listaDeParcelasARetornar As List(Of DTOs.Desconto.DTODescontoParcela))

        ' For each group row, the group's net received amount becomes discount on one other row,
        ' and that row's received and receivable values drop by the same amount.
        Dim listaDeParcelasQueSaoGrupo As New List(Of DTOs.Desconto.DTODescontoParcela)
        ' Both DescontoTotal and DescontoDinamico rows count as group rows, regardless of which
        ' type the caller calculated.
        listaDeParcelasQueSaoGrupo = listaDeParcelasARetornar.Where(Function(x) x.TipoDeRecebimento = Enumeradores.EnumeradoresVenda.TipoRecebimentoPontuacao.DescontoTotal Or x.TipoDeRecebimento = Enumeradores.EnumeradoresVenda.TipoRecebimentoPontuacao.DescontoDinamico).ToList

        ' Candidate rows are excluded only by NumParcGer, so every row sharing the group row's
        ' NumParcGer is skipped. Because LINQ ordering is stable, the second OrderByDescending
        ' becomes the primary key: the target is the row with the highest ValorLiquidoRecebido,
        ' with the latest DataVencimento breaking ties.
        For Each parcelaDoGrupo In listaDeParcelasQueSaoGrupo

            'Pega todas as parcelas menos a do grupo.
            Dim listaDeParcelasQueNaoSaoGrupo = listaDeParcelasARetornar.Where(Function(f) f.NumParcGer <> parcelaDoGrupo.NumParcGer)

            ''Como estou pegando todas que não são a parcela do grupo, posso pegar qualquer parcela que não seja do grupo álgum campo é preenchido tipo data e etc.
            Dim parcelaQueNaoEhAParcelaDoGrupo = listaDeParcelasQueNaoSaoGrupo.OrderByDescending(Function(o) o.DataVencimento).OrderByDescending(Function(o) o.ValorLiquidoRecebido).FirstOrDefault

            ' Worked example: a group row with net 50 and a target with discount 10 and received
            ' 300 leave the target with discount 60.
            parcelaQueNaoEhAParcelaDoGrupo.ValorDescontoLanc += parcelaDoGrupo.ValorLiquidoRecebido
            ' Continuing the example, the target's received value falls from 300 to 250.
            parcelaQueNaoEhAParcelaDoGrupo.ValorLiquidoRecebido -= parcelaDoGrupo.ValorLiquidoRecebido
            ' The receivable value is overwritten with the reduced received value, 250 in the
            ' example, rather than being reduced separately.
            parcelaQueNaoEhAParcelaDoGrupo.ValorLiquidoReceber = parcelaQueNaoEhAParcelaDoGrupo.ValorLiquidoRecebido

        Next

    End Sub

End Class
End Namespace
