Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Comp

<ComClass()>
Partial Public Class GerAdiantamentoContrato

	Private _EventosAcoesValue As Eventos.ObrasEventos = New Eventos.ObrasEventos()

    ''' <summary>
    ''' ThreadStatic gives each thread its own set. The initializer runs only on the first thread
    ''' that touches the class, so every other thread starts with Nothing here.
    ''' </summary>
    <ThreadStatic> Private Shared _ValidacaoCorrigirFatDiretoExecutada As HashSet(Of String) = New HashSet(Of String)()

    ReadOnly Property EventosAcoesValue As Eventos.ObrasEventos
        Get
            Return _EventosAcoesValue
        End Get
    End Property

    Public Sub LimparValidacaoCorrigirFatDiretoExecutada()
        ' This covers threads where the ThreadStatic initializer never ran. Clearing only affects
        ' the calling thread's set.
        If _ValidacaoCorrigirFatDiretoExecutada Is Nothing Then
            _ValidacaoCorrigirFatDiretoExecutada = New HashSet(Of String)(StringComparer.Ordinal)
        End If
        _ValidacaoCorrigirFatDiretoExecutada.Clear()
    End Sub

    ''' <summary>
    ''' Splits valorAd over the measured items in proportion to each item's Saldo, rounding each
    ''' share to 2 decimals. Each share is then spread over the advance's SIs in recordset order,
    ''' never taking more than an SI's ValorSaldo_adCont. Entries are appended to listaAd.
    ''' </summary>
    Private Function CalcularAdiantamentoVinculadoMedicaoProporcional(empresa As Short, contrato As Integer, medicao As Integer, processo As Integer, valorAd As Double, usuario As String, Optional itemContrato As Integer = 0, Optional insumoProcesso As String = "", Optional ByRef listaAd As AdiantamentoVincMedicaoSILista = Nothing) As ResultadoExecucao

        Dim resExecucao As New ResultadoExecucao

        'saldoTotal = Saldo total retornado no recordset "recSaldoVincAd"
        Dim saldoTotal As Double = 0
        'regraSaldoSI = Quanto do valorAd cada ItemSI vai pagar
        Dim regraSaldoSI, saldoVinculado As Double
        Dim totalSaldoVinculado As Double
        Dim valorVincNaSI As Double
        'Quanto cada adiantamento já teve vinculado pelos itens anteriores desta chamada
        Dim consumidoPorAdiantamento As New Dictionary(Of String, Double)

        Try
            ' listaAd is ByRef, so a list created here is returned to the caller. A list passed in
            ' is appended to, not cleared.
            If IsNothing(listaAd) Then
                listaAd = New AdiantamentoVincMedicaoSILista
            End If
            ' When no advance is linked to the process (0), the query filters by process instead
            ' of by advance number.
            Dim adiantamento As Integer = ConsultarAdiantamentoProcessoVinculado(empresa, contrato, processo)
            Dim recSaldoVincAd As Recordset = ConsultarSaldoVinculoAdiantamentoPorItemMedicao(empresa, contrato, medicao, processo, adiantamento, itemContrato:=itemContrato, insumoProcesso:=insumoProcesso)
            ' No SI matches, so nothing is recorded and Sucesso stays at ResultadoExecucao's
            ' default.
            If recSaldoVincAd.RecordCount = 0 Then Return resExecucao

            'Pega o saldo total do adiantamento vinculado à Medição
            While Not recSaldoVincAd.EOF
                saldoTotal += Dec(recSaldoVincAd.Fields("Saldo").Value)
                recSaldoVincAd.MoveNext()
            End While

            If Dec(saldoTotal) = 0 Then
                resExecucao.Mensagem = "Os itens da medição não possuem saldo para suportar o valor solicitado"
                Return resExecucao
            End If

            'Retorna o recordset para a primeira posição e consulta os adiantamentos com saldo da OBRA
            recSaldoVincAd.MoveFirst()
            ' The SIs are loaded once, using the Obra of the first measured item, for all items.
            ' MoveFirst is also needed because the summing loop left the cursor at EOF.
            Dim recSIsDoAdiantamento As Recordset = ConsultarAdiantamentosComSaldo(empresa, recSaldoVincAd.Fields("Obra_adsi").Value, contrato, processo)

            'faz a regraProporcional para cada SI
            Do While Not recSaldoVincAd.EOF

                'A regra proporcional para cada SI é calculada através da divisão
                'entre a somatória de cada SI no Adiantamento sobre o saldo total do Adiantamento
                regraSaldoSI = Dec(recSaldoVincAd.Fields("Saldo").Value) / Dec(saldoTotal)

                'Agora a gente multiplica o Valor total do Adiamento pela regraSaldoSI e Guarda
                'o valor em saldoVinculado
                saldoVinculado = Math.Round(Dec(valorAd) * Dec(regraSaldoSI), 2, MidpointRounding.AwayFromZero)
                ' valorVincNaSI counts what was already taken from the current SI. Setting the
                ' Filter moves the cursor back to the first SI of that advance, so the SIs already
                ' used by earlier items of the same advance are skipped below.
                valorVincNaSI = 0

                'Em seguida a gente vai fazendo o vinculo de cada SI que vai compor o Adiantamento
                'Colocando-se o Filtro no RecordSet
                recSIsDoAdiantamento.Filter = "Num_AdContProc = " & recSaldoVincAd.Fields("NumAd_AdSi").Value

                Dim chaveAd As String = CStr(recSaldoVincAd.Fields("NumAd_AdSi").Value)
                Dim consumidoAntes As Double = 0
                consumidoPorAdiantamento.TryGetValue(chaveAd, consumidoAntes)
                Dim totalAntesDoItem As Double = totalSaldoVinculado
                Dim jaConsumido As Double = consumidoAntes
                Do While Dec(jaConsumido) > 0 AndAlso Not recSIsDoAdiantamento.EOF
                    If Dec(recSIsDoAdiantamento.Fields("ValorSaldo_adCont").Value) <= Dec(jaConsumido) Then
                        jaConsumido = Dec(jaConsumido) - Dec(recSIsDoAdiantamento.Fields("ValorSaldo_adCont").Value)
                        recSIsDoAdiantamento.MoveNext()
                    Else
                        valorVincNaSI = jaConsumido
                        jaConsumido = 0
                    End If
                Loop

                'Esse laço ja faz a distribuição entre as SIs do Adiantamento e já faz o vinculo
                While Dec(saldoVinculado) > 0
                    ' The filtered SIs are exhausted. This returns before Sucesso is set, and
                    ' entries already added to listaAd stay in it.
                    If recSIsDoAdiantamento.EOF Then
                        'Quando não há SIs o bastante para fazer o vinculo
                        resExecucao.Mensagem = "As SIs do adiantamento de contrato são insuficientes para suportar o valor solicitado"
                        resExecucao.Mensagem = String.Format("Valor solicitado: {0}", CStr(Format(valorAd, "###,##0.00")))
                        resExecucao.Mensagem = String.Format("Valor que falta: {0}", CStr(Format(saldoVinculado, "###,##0.00")))
                        Return resExecucao
                    Else
                        ' Uses <=, so an SI whose remainder exactly equals the amount still due is
                        ' linked in full and skipped afterwards. Example: a share of 60 with SI
                        ' balances 50 and 30 records 50 here and leaves 10. The next SI then takes
                        ' 10 below, with valorVincNaSI = 10.
                        If (Dec(recSIsDoAdiantamento.Fields("ValorSaldo_adCont").Value) - Dec(valorVincNaSI)) <= Dec(saldoVinculado) Then
                            'a gente entra aqui caso a gente tenha um Limite da segunda SI para a diante
                            'Esse If vai fazer valer mesmo quando acontece return do controle para estabelecer esse limite de vinculo por SI
                            listaAd.Adicionar(recSIsDoAdiantamento.Fields("Num_AdCont").Value,
                                              recSaldoVincAd.Fields("Num_AdSi").Value,
                                              contrato,
                                              recSaldoVincAd.Fields("ItemCont_AdSi").Value,
                                              recSaldoVincAd.Fields("Comp_AdSi").Value,
                                              recSaldoVincAd.Fields("InsumoPl_AdSi").Value,
                                              recSaldoVincAd.Fields("Item_AdSi").Value,
                                              recSaldoVincAd.Fields("Prod_AdSi").Value,
                                              recSaldoVincAd.Fields("Contrato_AdSi").Value,
                                              Round(Dec(recSIsDoAdiantamento.Fields("ValorSaldo_adCont").Value) - Dec(valorVincNaSI), 2, MidpointRounding.AwayFromZero),
                                              medicao,
                                              recSaldoVincAd.Fields("Ins_item").Value,
                                              empresa,
                                              recSaldoVincAd.Fields("Obra_AdSi").Value,
                                              usuario)

                            'IMPORTANTE!!!
                            'Não posso subtrair do saldoVinculado, apenas do Saldo da SI caso já exista outro vínculo
                            saldoVinculado = Dec(saldoVinculado) - (Dec(recSIsDoAdiantamento.Fields("ValorSaldo_adCont").Value) - Dec(valorVincNaSI))
                            ' Running total of everything recorded, used by the last-item
                            ' adjustment.
                            totalSaldoVinculado += Dec(recSIsDoAdiantamento.Fields("ValorSaldo_adCont").Value) - Dec(valorVincNaSI)
                            ' The next SI starts with nothing taken by this item.
                            valorVincNaSI = 0
                            recSIsDoAdiantamento.MoveNext()
                            Continue While
                        End If
                    End If

                    ' AbsolutePosition is 1-based, so this is true only on the last measured item.
                    ' There the leftover is adjusted so all recorded amounts add up to valorAd,
                    ' absorbing the rounding of each share. Example: valorAd 100 over three equal
                    ' balances gives 33.33 three times; on the third item 66.66 + 33.33 - 100 =
                    ' -0.01, so the last amount becomes 33.34.
                    If recSaldoVincAd.AbsolutePosition = recSaldoVincAd.RecordCount Then
                        If Dec(totalSaldoVinculado) + Dec(saldoVinculado) - Dec(valorAd) <> 0 Then
                            saldoVinculado -= Dec(totalSaldoVinculado) + Dec(saldoVinculado) - Dec(valorAd)
                        End If
                    End If

                    'A gente vai entrar aqui somente para o primeiro valorVincProporcional
                    listaAd.Adicionar(recSIsDoAdiantamento.Fields("Num_AdCont").Value,
                                      recSaldoVincAd.Fields("Num_AdSi").Value,
                                      contrato,
                                      recSaldoVincAd.Fields("ItemCont_AdSi").Value,
                                      recSaldoVincAd.Fields("Comp_AdSi").Value,
                                      recSaldoVincAd.Fields("InsumoPl_AdSi").Value,
                                      recSaldoVincAd.Fields("Item_AdSi").Value,
                                      recSaldoVincAd.Fields("Prod_AdSi").Value,
                                      recSaldoVincAd.Fields("Contrato_AdSi").Value,
                                      Round(saldoVinculado, 2, MidpointRounding.AwayFromZero),
                                      medicao,
                                      recSaldoVincAd.Fields("Ins_item").Value,
                                      empresa,
                                      recSaldoVincAd.Fields("Obra_AdSi").Value,
                                      usuario)


                    'Esta Variável já soma e aqui eu já guardo lá o que já foi vinculado para aquela SI
                    'Para o próximo vínculo, desconsiderar esse vínculo que já foi feito
                    valorVincNaSI += saldoVinculado
                    'Aqui apenas já guardo o total de saldo vinculado para o caso de apresentar mensagem de erro com o
                    'valor do saldo faltante
                    totalSaldoVinculado += saldoVinculado
                    'Zero aqui para controle do loop
                    saldoVinculado = 0
                End While

                consumidoPorAdiantamento(chaveAd) = Dec(consumidoAntes) + (Dec(totalSaldoVinculado) - Dec(totalAntesDoItem))

                recSaldoVincAd.MoveNext()
            Loop

            ' Mensagem is only set on the early-return path, so reaching here with a blank message
            ' means success.
            resExecucao.Sucesso = (resExecucao.Mensagem.Trim = "")
            Return resExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Fills measured items in ascending Saldo order. Each item takes its whole Saldo until valorAd
    ''' runs out, and the last one takes the rest. Example: valorAd 150 with balances 40, 70, 200
    ''' gives 40, 70 and 40. Unlike the proportional rule, the SIs are not filtered per advance and
    ''' saldoVinculado carries across items, so one SI can serve several consecutive items.
    ''' </summary>
    Function CalcularAdiantamentoVinculadoMedicaoCrescente(empresa As Short, contrato As Integer, medicao As Integer, processo As Integer, valorAd As Double, usuario As String, Optional itemContrato As Integer = 0, Optional ByRef listaAd As AdiantamentoVincMedicaoSILista = Nothing) As ResultadoExecucao


        Dim resExecucao As New ResultadoExecucao
        'valorCrescente - se a ordem é crescente segue-se por valores porcentuais vinculados aos insumos de medicao ,
        'portanto aumentam gradativamente na medida que vão sendo vinculados so saldos de Si caso necessário.
        Dim saldoVinculado As Double = 0
        Try

            If IsNothing(listaAd) Then
                listaAd = New AdiantamentoVincMedicaoSILista
            End If
            Dim adiantamento As Integer = ConsultarAdiantamentoProcessoVinculado(empresa, contrato, processo)
            ' True selects the ascending ORDER BY Saldo. insumoProcesso is not passed, so no input
            ' filter applies.
            Dim recSaldoVincAd As Recordset = ConsultarSaldoVinculoAdiantamentoPorItemMedicao(empresa, contrato, medicao, processo, adiantamento, True, itemContrato)
            If recSaldoVincAd.RecordCount = 0 Then Return resExecucao

            Dim recSIsDoAdiantamento As Recordset = ConsultarAdiantamentosComSaldo(empresa, recSaldoVincAd.Fields("Obra_adsi").Value, contrato, processo)
            Dim vincMedicaoSI As Double

            Do While (Dec(valorAd) > 0)
                If recSaldoVincAd.EOF Then
                    'Quando os itens da medição não têm saldo o bastante
                    resExecucao.Mensagem = String.Format("Os itens da medição não possuem saldo suficiente. Valor que falta: {0}", CStr(Format(valorAd, "###,##0.00")))
                    Return resExecucao
                End If
                'Fazer o vinculo
                If Dec(valorAd) > Dec(recSaldoVincAd.Fields("Saldo").Value) Then
                    vincMedicaoSI = Dec(recSaldoVincAd.Fields("Saldo").Value)
                    valorAd = Dec(valorAd) - Dec(vincMedicaoSI)
                Else
                    vincMedicaoSI = Dec(valorAd)
                    valorAd = 0
                End If

                Do While (Dec(vincMedicaoSI) > 0)

                    If recSIsDoAdiantamento.EOF Then
                        'Quando não há SIs o bastante para fazer o vinculo
                        resExecucao.Mensagem = "As SIs do adiantamento de contrato são insuficientes para suportar o valor solicitado"
                        resExecucao.Mensagem = String.Format("Valor solicitado: {0}", CStr(Format(valorAd, "###,##0.00")))
                        resExecucao.Mensagem = String.Format("Valor que falta: {0}", CStr(Format(vincMedicaoSI, "###,##0.00")))
                        Return resExecucao
                    Else
                        ' saldoVinculado is what earlier items already took from the current SI,
                        ' because it is not reset when moving to the next measured item.
                        If (Dec(recSIsDoAdiantamento.Fields("ValorSaldo_adCont").Value) - Dec(saldoVinculado)) <= Dec(vincMedicaoSI) Then
                            'a gente entra aqui caso a gente tenha um Limite da segunda SI para a diante
                            'Esse If vai fazer valer mesmo quando acontece return do controle para estabelecer esse limite de vinculo por SI
                            listaAd.Adicionar(recSIsDoAdiantamento.Fields("Num_AdCont").Value,
                                              recSaldoVincAd.Fields("Num_AdSi").Value,
                                              contrato,
                                              recSaldoVincAd.Fields("ItemCont_AdSi").Value,
                                              recSaldoVincAd.Fields("Comp_AdSi").Value,
                                              recSaldoVincAd.Fields("InsumoPl_AdSi").Value,
                                              recSaldoVincAd.Fields("Item_AdSi").Value,
                                              recSaldoVincAd.Fields("Prod_AdSi").Value,
                                              recSaldoVincAd.Fields("Contrato_AdSi").Value,
                                              Round(Dec(recSIsDoAdiantamento.Fields("ValorSaldo_adCont").Value) - Dec(saldoVinculado), 2, MidpointRounding.AwayFromZero),
                                              medicao,
                                              recSaldoVincAd.Fields("Ins_item").Value,
                                              empresa,
                                              recSaldoVincAd.Fields("Obra_AdSi").Value,
                                              usuario)
                            'IMPORTANTE!!!
                            'Não posso subtrair do Saldo a tyrar do adiamento mas sim do saldo da SI.
                            vincMedicaoSI = Dec(vincMedicaoSI) - (Dec(recSIsDoAdiantamento.Fields("ValorSaldo_adCont").Value) - Dec(saldoVinculado))
                            ' The next SI has had nothing taken from it yet.
                            saldoVinculado = 0
                            recSIsDoAdiantamento.MoveNext()
                            Continue Do
                        End If
                    End If

                    'A gente vai entrar aqui somente para o primeiro valorVincProporcional
                    listaAd.Adicionar(recSIsDoAdiantamento.Fields("Num_AdCont").Value,
                                          recSaldoVincAd.Fields("Num_AdSi").Value,
                                          contrato,
                                          recSaldoVincAd.Fields("ItemCont_AdSi").Value,
                                          recSaldoVincAd.Fields("Comp_AdSi").Value,
                                          recSaldoVincAd.Fields("InsumoPl_AdSi").Value,
                                          recSaldoVincAd.Fields("Item_AdSi").Value,
                                          recSaldoVincAd.Fields("Prod_AdSi").Value,
                                          recSaldoVincAd.Fields("Contrato_AdSi").Value,
                                          Round(vincMedicaoSI, 2, MidpointRounding.AwayFromZero),
                                          medicao,
                                          recSaldoVincAd.Fields("Ins_item").Value,
                                          empresa,
                                          recSaldoVincAd.Fields("Obra_AdSi").Value,
                                          usuario)
                    'Esta Variável já soma e aqui eu já guardo lá o que já foi vinculado para aquela SI
                    'Para o próximo vínculo, desconsiderar esse vínculo que já foi feito
                    saldoVinculado += vincMedicaoSI
                    'Zero aqui para controle do loop
                    vincMedicaoSI = 0
                Loop
                ' When valorAd reaches 0 the last item may not be fully used, and the outer loop
                ' ends without moving.
                If valorAd > 0 Then recSaldoVincAd.MoveNext()
            Loop

            resExecucao.Sucesso = (resExecucao.Mensagem.Trim = "")
            Return resExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function


#Region "Consultas"

    ''' <summary>
    ''' Returns one row per SI of the advance (or process) whose item is in the measurement, with
    ''' its remaining Saldo.
    ''' </summary>
    Public Function ConsultarSaldoVinculoAdiantamentoPorItemMedicao(empresa As Short,
                                                 contrato As Integer,
                                                 medicao As Integer,
                                                 processo As Integer,
                                                 Optional adiantamento As Integer = 0,
                                                 Optional crescente As Boolean = False,
                                                 Optional itemContrato As Integer = 0,
                                                 Optional insumoProcesso As String = "") As Recordset
        Dim adCSIsVinculo As New Repositorio.AdContSi
        Try
            Return adCSIsVinculo.LoadSqlRecordset(MontarConsultaSaldoVinculoAdiantamentoPorItemMedicao(empresa, contrato, medicao, processo, adiantamento, crescente, itemContrato, insumoProcesso))
        Catch ex As Exception
            Throw
        End Try
    End Function

    Function MontarConsultaSaldoVinculoAdiantamentoPorItemMedicao(empresa As Short, contrato As Integer, medicao As Integer, processo As Integer,
                                                 Optional adiantamento As Integer = 0, Optional crescente As Boolean = False, Optional itemContrato As Integer = 0, Optional insumoProcesso As String = "") As String

        Dim strSQL As New StringBuilder

        Try
            ' Saldo is the SI's Preco_AdSi minus everything already linked to it in AdContSIMed.
            ' ISNULL makes an SI with no link keep its full price.
            strSQL.Append("SELECT AdContSI.*, Ins_Item, Preco_AdSi - ISNULL(ValorVinc, 0) AS Saldo ")
            strSQL.Append("FROM AdContSI  ")
            ' The LEFT JOIN keeps SIs that have never been linked.
            strSQL.Append("LEFT JOIN( ")
            strSQL.Append("           SELECT  Empresa_AdSiMed, Obra_AdSiMed, Contrato_AdSiMed, Prod_AdSiMed, ")
            strSQL.Append("                   ContratoPl_AdSiMed, ItemPl_AdSiMed, Comp_AdSiMed, InsumoPl_AdSiMed, ItemContrato_AdSiMed, NumAdContSi_AdSiMed, ")
            strSQL.Append("                   SUM(Valor_AdSiMed) AS ValorVinc ")
            strSQL.Append("           FROM AdContSIMed ")
            strSQL.Append("                   INNER JOIN AdiantamentoContrato ")
            strSQL.Append("                   ON Empresa_AdCont = Empresa_AdSiMed ")
            strSQL.Append("                   AND Contrato_AdCont = Contrato_AdSiMed ")
            strSQL.Append("                   AND Num_AdCont = NumAdiantVinc_AdSiMed ")
            strSQL.Append("                   INNER JOIN AdContSI ")
            strSQL.Append("                   ON Num_AdSi = NumAdContSi_AdSiMed ")
            strSQL.Append("           WHERE Empresa_AdSiMed = " & empresa)
            strSQL.Append("                   AND Contrato_AdSiMed = " & contrato)
            ' With no advance number, both the linked-sum subquery and the outer query are limited
            ' by process; otherwise both are limited by advance. The two filters are kept in step.
            If adiantamento = 0 Then
                strSQL.Append("                   AND NumProc_AdSi = " & processo)
            Else
                strSQL.Append("                   AND NumAd_AdSi = " & adiantamento)
            End If
            strSQL.Append("           GROUP BY Empresa_AdSiMed, Obra_AdSiMed, Contrato_AdSiMed, Prod_AdSiMed, ")
            strSQL.Append("                   ContratoPl_AdSiMed, ItemPl_AdSiMed, Comp_AdSiMed, InsumoPl_AdSiMed, ItemContrato_AdSiMed, NumAdContSi_AdSiMed ")
            strSQL.Append("      ) AS Resultado ")
            strSQL.Append("      ON Num_AdSi = NumAdContSi_AdSiMed ")
            ' The INNER JOIN keeps only SIs whose contract item is in this measurement. The
            ' Ins_Item read by callers comes from here.
            strSQL.Append("      INNER JOIN ItensMedicao  ")
            strSQL.Append("      ON Empresa_Item = Empresa_AdSi  ")
            strSQL.Append("      AND Contrato_Item = NumContrato_AdSi  ")
            strSQL.Append("      AND ItensCont_item = ItemCont_AdSi  ")
            strSQL.Append("      AND CodMed_item = " & medicao)
            strSQL.Append("      WHERE Empresa_adsi = " & empresa)
            strSQL.Append("      AND NumContrato_AdSi = " & contrato)
            If adiantamento = 0 Then
                strSQL.Append("      AND NumProc_AdSi = " & processo)
            Else
                strSQL.Append("      AND NumAd_AdSi = " & adiantamento)
            End If
            ' 0 means all contract items.
            If itemContrato <> 0 Then
                strSQL.Append(String.Format(" AND ItemCont_AdSi = {0} ", itemContrato))
            End If

            ' Quotes are doubled so the value stays one SQL string literal.
            If Not String.IsNullOrEmpty(insumoProcesso) Then
                strSQL.Append(String.Format(" AND InsumoProc_AdSi = '{0}' ", insumoProcesso.Replace("'", "''")))
            End If


            ' Without this, row order is whatever the database returns. The ascending rule depends
            ' on this ordering.
            If crescente Then
                strSQL.Append(" ORDER BY Saldo")
            End If

            Return strSQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
