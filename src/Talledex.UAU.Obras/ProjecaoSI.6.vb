' Generates pending SI records for the construction job, company and filter held in the class
' fields (month, service, item, contract, product, input). GerarSITemp reads the planned input
' rows and deletes the existing pending SIs for them. For each row it then works out a new
' quantity and price and queues insert and update commands through AdicionarComando, which
' ExecutarComandos runs as one batch. When automatic closing is on, each row's price comes from
' the composition record and approved value is combined with summed freight prices. GerarVP passes
' the accumulated _listaVP to GerVP and empties it afterwards.
Imports UAUADODB
Imports Talledex.UAU.Obras.Eventos
Imports Talledex.UAU.Obras.ContratosServicos
Imports Talledex.UAU.Obras.ContratosServicos.Classes
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

Partial Public Class ProjecaoSI

    ''' <summary>
    ''' qtdeCasasDecimaisGeral sets how many decimals Preco_cins is rounded to, and it is also
    ''' passed on to the per-row realized-balance recalculation. The result reads every filter field
    ''' of the class, so those must be set before calling.
    ''' </summary>
    Public Function GerarSITemp(qtdeCasasDecimaisGeral As Integer) As ResultadoExecucao
        Try
            ' _fechaAutomatico is refreshed from GerObras only when _BuscarFechamentoAutomatico is
            ' set; otherwise its current value is kept and still chooses the automatic-closing
            ' branches below.
            If _BuscarFechamentoAutomatico Then
                Dim gerObra = New GerObras
                _fechaAutomatico = gerObra.VerificarFechamentoAutomatico(_empresa, _obra)
                gerObra = Nothing
            End If

            Dim gerPlanej = New GerPlanejamento
            Dim rs As UAUADODB.Recordset
            ' This recordset drives the rest of the method: the deletion pass, the generation
            ' loop, and the early return when it is empty.
            rs = gerPlanej.ConsultarCompInsSITemp(_empresa, _obra, _mes, _servico, _item, _contrato, _produto, _insumo, _encargo, _geraFolha)
            Dim infoSiPend As New SiPendInfo(_empresa, _obra, _insumo, _servico, _item, 0, 0, CDate(_mes), _contrato, _produto, 0, 0, 0, 0)
            ' The filter key is added only if no equal SiPendInfo is already in _listaSIGerar, so
            ' calling again with the same filter adds no duplicate.
            If _listaSIGerar.IndexOf(infoSiPend) = -1 Then
                _listaSIGerar.Add(infoSiPend)
            End If
            infoSiPend = Nothing
            Dim geradorSI = New GerSI
            Dim resultado = New ResultadoExecucao
            Dim Cont1 As Integer
            Dim Cont2 As Integer
            Dim tempoIni As Date = DateTime.Now
            ' With no rows, the pending SIs for the filter are still deleted and the realized
            ' balance and zero-SI measurement are still updated, and the method returns success at
            ' once.
            If rs.EOF Then
                resultado.Sucesso = True
                resultado.Mensagem = "Não há SIs para serem geradas!"

                geradorSI.ExcluirSiPendente(_empresa, _obra, _mes, _produto, _contrato, _item, _servico, _insumo, True, False, True, False, True)

                CalcularPrecoSaldoRealizado(_empresa, _obra, _produto, _contrato, _item, _servico, _insumo, _mes, _fechaAutomatico)
                geradorSI.AtualizarMedicaoPLSIZerada(_empresa, _obra, _listaAcresc, _insumo, _servico, _item, _mes, _contrato, _produto)

                Return resultado
            Else
                'Se foi alterado apenas a data na tela, não deve aprovar também o item ou a composição.
                If _item <> "" Or _servico <> "" Or _produto <> 0 Or _contrato <> 0 Then
                    While rs.EOF = False
                        _EventosAcoesValue.onExecutarAcao("Preparando para gerar SI ...", rs.AbsolutePosition, rs.RecordCount)
                        ' Deletion runs once per returned row, keyed by that row's own month,
                        ' product, contract, item, service and input. Whether QtdeVP_inspl is
                        ' positive is passed as one of the flags.
                        geradorSI.ExcluirSiPendente(_empresa, _obra, rs.Fields("Mes_inspl").Value, rs.Fields("Prod_inspl").Value, rs.Fields("Contrato_inspl").Value, rs.Fields("Item_inspl").Value, rs.Fields("Servico_inspl").Value, rs.Fields("Insumo_inspl").Value, False, False, rs.Fields("QtdeVP_inspl").Value > 0, True, True)
                        rs.MoveNext()
                    End While
                    ' The deletions queued on geradorSI.ProjSI must succeed before anything is
                    ' generated; on failure the result keeps its default Sucesso and only the
                    ' retry message is set.
                    If Not geradorSI.ProjSI.ExecutarComandos().Sucesso Then
                        resultado.Mensagem = "Por favor, execute novamente a geração de SI, pois ocorreu uma falha na execução atual!"
                        Return resultado
                    End If
                    ' The deletion loop used up the cursor, so it is rewound for the generation
                    ' loop.
                    rs.MoveFirst()
                Else
                    ' When only the month or the input narrows the filter, one call deletes for
                    ' the whole filter instead of once per row.
                    geradorSI.ExcluirSiPendente(_empresa, _obra, _mes, _produto, _contrato, _item, _servico, _insumo, False, False, True, False, True)
                End If

                Dim infoCompIns As New CompInsInfo
                ' The composition records are loaded once for the whole filter and narrowed per
                ' row through Filter, instead of being queried for every row.
                Dim regComp As CompIns = gerPlanej.ConsultarCompIns(_empresa, _obra, _mes, _servico, _item, _contrato, _produto, _insumo)

                Dim regItemProcSi As New ItemProcSI
                ' Freight SI rows are only loaded under automatic closing; otherwise regItemProcSi
                ' stays a new, empty ItemProcSI.
                If _fechaAutomatico Then regItemProcSi = gerPlanej.ConsultarSIFrete(_empresa, _obra, _produto, _contrato, _item, _servico, _insumo, _mes)

                Do While rs.EOF = False

                    _EventosAcoesValue.onExecutarAcao("Gerando As SIs da Obra, da composição ''" & rs.Fields("Servico_inspl").Value & "''...", rs.AbsolutePosition, rs.RecordCount)

                    Dim VPsDataFuturosSI As Double
                    ' Only G1G2 = 1 rows under automatic closing get a rounded composition price,
                    ' a realized-balance recalculation and a queued composition update; other rows
                    ' only sum freight prices.
                    If rs.Fields("G1G2_inspl").Value = 1 And _fechaAutomatico Then
                        'Valor uniário do insumo da compi ins
                        regComp.Filter = "Prod_cins = " & rs.Fields("Prod_inspl").Value & " AND Contrato_cins = " & rs.Fields("Contrato_inspl").Value & " AND Item_cins = '" & rs.Fields("Item_inspl").Value & "'" &
                                                          " AND Ins_cins = '" & rs.Fields("Insumo_inspl").Value & "' AND Comp_cins = '" & rs.Fields("Servico_inspl").Value & "' AND Mes_cins = '" & rs.Fields("Mes_inspl").Value & "'"
                        infoCompIns = regComp.GetInfoData()

                        ' Empresa_cins = 0 means the filtered view found no record, so the record
                        ' is fetched directly by the row's full key.
                        If infoCompIns.Empresa_cins = 0 Then
                            infoCompIns = gerPlanej.ConsultarCompIns(_empresa, _obra, rs.Fields("Mes_inspl").Value, rs.Fields("Servico_inspl").Value, rs.Fields("Item_inspl").Value, rs.Fields("Contrato_inspl").Value, rs.Fields("Prod_inspl").Value, rs.Fields("Insumo_inspl").Value).GetInfoData()
                        End If
                        VPsDataFuturosSI = 0
                        If Not IsNothing(regItemProcSi) Then
                            ' Preco_itsi is summed over every freight row matching this row's key;
                            ' for example, rows of 10.5 and 4.5 give VPsDataFuturosSI = 15.
                            regItemProcSi.Filter = "Prod_itsi = " & rs.Fields("Prod_inspl").Value & " AND Contrato_itsi = " & rs.Fields("Contrato_inspl").Value & " AND Item_itsi = '" & rs.Fields("Item_inspl").Value & "'" &
                                                    " AND InsumoPL_itsi = '" & rs.Fields("Insumo_inspl").Value & "' AND Comp_itsi = '" & rs.Fields("Servico_inspl").Value & "' AND PLMes_itsi = '" & rs.Fields("Mes_inspl").Value & "'"
                            If regItemProcSi.RowCount > 0 Then
                                While Not regItemProcSi.DefaultView.EOF
                                    VPsDataFuturosSI += regItemProcSi.Preco_itsi
                                    regItemProcSi.DefaultView.MoveNext()
                                End While
                            End If
                        End If

                        infoCompIns.Preco_cins = Math.Round(infoCompIns.Preco_cins, qtdeCasasDecimaisGeral)
                        gerPlanej.CalcularPrecoSaldoRealizado(_empresa, _obra, rs.Fields("Prod_inspl").Value, rs.Fields("Contrato_inspl").Value, rs.Fields("Item_inspl").Value, rs.Fields("Servico_inspl").Value, rs.Fields("Insumo_inspl").Value, rs.Fields("Mes_inspl").Value, rs.Fields("QdadeServico_inspl").Value, Dec(rs.Fields("QtdeAprovSI_inspl").Value & ""), Dec(rs.Fields("ValorAprovSI_inspl").Value & ""), rs.Fields("G1G2_inspl").Value, _fechaAutomatico, infoCompIns, VPsDataFuturosSI, qtdeCasasDecimaisGeral)
                        Me.AdicionarComando(gerPlanej.MontarUpdateCompins(infoCompIns))
                    Else
                        VPsDataFuturosSI = 0
                        If Not IsNothing(regItemProcSi) Then
                            regItemProcSi.Filter = "Prod_itsi = " & rs.Fields("Prod_inspl").Value & " AND Contrato_itsi = " & rs.Fields("Contrato_inspl").Value & " AND Item_itsi = '" & rs.Fields("Item_inspl").Value & "'" &
                                                    " AND InsumoPL_itsi = '" & rs.Fields("Insumo_inspl").Value & "' AND Comp_itsi = '" & rs.Fields("Servico_inspl").Value & "' AND PLMes_itsi = '" & rs.Fields("Mes_inspl").Value & "'"
                            If regItemProcSi.RowCount > 0 Then
                                While Not regItemProcSi.DefaultView.EOF
                                    VPsDataFuturosSI += regItemProcSi.Preco_itsi
                                    regItemProcSi.DefaultView.MoveNext()
                                End While
                            End If
                        End If
                    End If

                    Dim prodEq As Double = If(Dec(rs.Fields("ProdEq_inspl").Value) = 0, 1, Dec(rs.Fields("ProdEq_inspl").Value))
                    Dim tipoIns = CInt(rs.Fields("TipoIns_inspl").Value)
                    ' prodEq becomes ProdEq_inspl only when TipoIns is 1 or 2 and that value is
                    ' positive; otherwise it is 1. Example: TipoIns 2, ProdEq 0.5, coefficient 2,
                    ' service quantity 10 gives 10 × 2 / 0.5 = 40.
                    prodEq = 1
                    If (tipoIns = 1 Or tipoIns = 2) And Dec(rs.Fields("ProdEq_inspl").Value) > 0 Then prodEq = Dec(rs.Fields("ProdEq_inspl").Value)

                    Dim qtdeServicoOrigemCoefProd As Double

                    Dim qtdeServico As Double = 0

                    ' In recalculation mode the service quantity comes from the service plan
                    ' (payroll case) or from the service progress query, not from
                    ' QdadeServico_inspl; outside recalculation qtdeServico stays 0.
                    If _recalculoEncargo Then
                        If _geraFolha Then
                            qtdeServico = Dec(gerPlanej.ConsultarPlanServPorChave(_empresa, _obra, rs.Fields("Contrato_inspl").Value, rs.Fields("Prod_inspl").Value, rs.Fields("Item_inspl").Value, rs.Fields("Mes_inspl").Value, rs.Fields("Servico_inspl").Value).Qdade_pls)
                            qtdeServicoOrigemCoefProd = qtdeServico * rs.Fields("Coef_inspl").Value / prodEq
                        Else
                            qtdeServico = Dec(gerPlanej.ConsultarQtdeAcompServico(_empresa, _obra, rs.Fields("Contrato_inspl").Value, rs.Fields("Prod_inspl").Value, rs.Fields("Item_inspl").Value, rs.Fields("Servico_inspl").Value, rs.Fields("Mes_inspl").Value))
                            qtdeServicoOrigemCoefProd = qtdeServico * rs.Fields("Coef_inspl").Value / prodEq
                        End If
                    Else
                        qtdeServicoOrigemCoefProd = CDbl(Dec(rs.Fields("QdadeServico_inspl").Value) * rs.Fields("Coef_inspl").Value / prodEq)
                    End If

                    Dim geraReg As Boolean = True
                    Dim qtdeSINovoG1 As Double = 0
                    Dim totalValorSINovo As Double = 0
                    Dim qtdeSINovo As Double
                    Dim precoSINovo As Double
                    ' G1G2 = 2 rows track an approved total value, rounded to 2 decimals. Under
                    ' automatic closing this total includes the summed freight, and
                    ' VPsDataFuturosSI is then zeroed. G1G2 = 1 rows track the approved quantity
                    ' instead.
                    If rs.Fields("G1G2_inspl").Value = 2 Then
                        geraReg = True
                        If _fechaAutomatico Then
                            totalValorSINovo = ArredN(Dec(rs.Fields("ValorAprovSI_inspl").Value) + VPsDataFuturosSI, 2)
                            VPsDataFuturosSI = 0
                        Else
                            totalValorSINovo = ArredN(Dec(rs.Fields("PrecoAprovSI_inspl").Value), 2)
                        End If
                    Else
                        geraReg = True
                        qtdeSINovoG1 = Dec(rs.Fields("QtdeAprovSI_inspl").Value)
                    End If

                    If geraReg Then
                        ' For plain inputs (TipoIns 1, no charge), the new quantity is the
                        ' required quantity minus the quantity already approved; for example, 40
                        ' required and 25 approved gives 15 at Preco_inspl.
                        If rs.Fields("TipoIns_inspl").Value = 1 And rs.Fields("Encargo_inspl").Value = 0 Then                 'Se for insumos é somente a diferença
                            qtdeSINovo = Dec(qtdeServicoOrigemCoefProd) - Dec(qtdeSINovoG1)
                            precoSINovo = rs.Fields("Preco_inspl").Value
                        Else
                            If rs.Fields("G1G2_inspl").Value = 1 Then
                                qtdeSINovo = Dec(qtdeServicoOrigemCoefProd) - Dec(qtdeSINovoG1)
                                precoSINovo = rs.Fields("Preco_inspl").Value
                                ' Under automatic closing, the price is taken from the
                                ' composition: its unit price when TipoIns is 1 or no realized
                                ' price exists, and its realized price otherwise.
                                If _fechaAutomatico Then
                                    If rs.Fields("TipoIns_inspl").Value = 1 Or infoCompIns.PrecoRealizado_Cins = 0 Then
                                        precoSINovo = infoCompIns.Preco_cins
                                    Else
                                        precoSINovo = infoCompIns.PrecoRealizado_Cins
                                    End If
                                End If
                            Else                                                                    'Se for encargo acompanha a variação
                                ' For G1G2 = 2, a single unit is generated, priced at the planned
                                ' value minus the approved total. Example: quantity 10,
                                ' coefficient 2, price 5, prodEq 1 and approved 60 give 100 − 60 =
                                ' 40.
                                qtdeSINovo = 1
                                If _recalculoEncargo Then                                           'Se for recálculo é a qtde do serviço
                                    precoSINovo = ArredN(Dec(qtdeServico * rs.Fields("Coef_inspl").Value * rs.Fields("Preco_inspl").Value / prodEq) - Dec(totalValorSINovo), 2)
                                Else
                                    precoSINovo = ArredN(Dec(rs.Fields("QdadeServico_inspl").Value * rs.Fields("Coef_inspl").Value * rs.Fields("Preco_inspl").Value / prodEq) - Dec(totalValorSINovo), 2)
                                End If
                            End If
                        End If

                        ' Only a positive quantity × price produces an insert, so rows that are
                        ' fully or over-approved generate no SI; Cont1 counts the inserts queued.
                        If qtdeSINovo * precoSINovo > 0 Then
                            Me.AdicionarComando(geradorSI.MontaInsertSiPend(_empresa, _obra, rs.Fields("Insumo_inspl").Value, rs.Fields("Servico_inspl").Value, rs.Fields("Item_inspl").Value, qtdeSINovo, precoSINovo, CDate(rs.Fields("Mes_inspl").Value), rs.Fields("Contrato_inspl").Value, rs.Fields("Prod_inspl").Value, Str(rs.Fields("Coef_inspl").Value), Str(rs.Fields("Preco_inspl").Value)))
                            Cont1 += 1
                        End If
                    End If
                    rs.MoveNext()

                Loop

                ' All inserts and composition updates queued in the loop run here together; if
                ' this fails, the retry message is returned and Sucesso is not set.
                If Not ExecutarComandos().Sucesso Then
                    resultado.Mensagem = "Por favor, execute novamente a geração de SI, pois ocorreu uma falha na execução atual!"
                    Return resultado
                End If

                If Cont1 + Cont2 > 0 Then
                    ' The elapsed TimeSpan is written in hh, mm and ss pieces joined with colons,
                    ' after the counts of SIs and internal VPs.
                    resultado.Mensagem = "Você acabou de gerar " & Cont1 & " SIs e " & Cont2 & " VPs Internas, tempo gasto:  " & (DateTime.Now - tempoIni).ToString("hh") & ":" & (DateTime.Now - tempoIni).ToString("mm") & ":" & (DateTime.Now - tempoIni).ToString("ss") & vbCr + vbCr
                Else
                    resultado.Mensagem = "Não há SIs para serem geradas!"
                End If
                gerPlanej = Nothing
                geradorSI = Nothing
                infoCompIns = Nothing
                regComp = Nothing
                regItemProcSi = Nothing
            End If

            ' Only the generation branch reaches this point, since the empty-recordset branch
            ' returned earlier.
            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function GerarVP() As Int32
        Try
            ' The returned count is the number of VP items handed to GerVP; with none, it returns
            ' 0 without creating a generator.
            Dim qtdItensGerarVP As Int32 = _listaVP.Itens.Count
            If qtdItensGerarVP = 0 Then Return qtdItensGerarVP
            _EventosAcoesValue.onExecutarAcao("Gerando a VP interna...")
            Dim geradorVP = New GerVP
            ' Sharing the event handler sends GerVP's progress messages to the same listener as
            ' this class's messages.
            geradorVP.EventosAcoesValue = _EventosAcoesValue

            geradorVP.GerarVPInternaPorComandos(_listaVP)

            ' The list is emptied after generation so that a later call does not generate the same
            ' internal VPs again.
            _listaVP.Itens.Clear()
            Return qtdItensGerarVP
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
