' Moves the cost of payment items (ItemProcSI rows) from a list of origin rows to a list of
' destination rows when costs are apportioned by payment date. EfetivarAlteracao saves the origin
' rows and regenerates their pending SIs through ProjecaoSI. It then merges each destination with
' any stored row at the same key, saves it, and regenerates the destination SIs. In the
' month-closing mode it instead hands the destinations to GerFechamentoMes.
' ValidarSIsAprovadasXContratoPL and its two query builders then compare each contract line's
' approved value with the SI totals of the processes tied to the processed payment.
Imports Talledex.UAU.Obras.Eventos
Imports Talledex.UAU.Obras.Enums


Partial Public Class ApropriacaoDataPagamento

   ''' <summary>
   ''' Works on the class fields _listaOrigem, _listaDestino and
   ''' _valoresDescontoNasSIsSemRegistroDescontoPorMes, which are expected to be filled before this
   ''' call. Each database write goes through GerItemProcSI or ProjecaoSI, and this method does not
   ''' undo earlier writes when a later step returns a failure. When calcularCustoTransfFechMes is
   ''' True, nothing is saved per row. The destinations are re-dated to mesOrigem and passed in one
   ''' batch to InserirCustoTransferirProcessos.
   ''' </summary>
   Public Function EfetivarAlteracao(ByVal moedaAtiva As String, ByVal usuarioLog As String, Optional ByVal origemManut As Boolean = False, Optional ByVal calcularCustoTransfFechMes As Boolean = False, Optional ByVal mesOrigem As String = "") As Comp.ResultadoExecucao
      Try
         Dim resultado As New Comp.ResultadoExecucao
         Dim genericItemProcSI As New Repositorio.ItemProcSI
         Dim gerItemProcSI As New Comp.GerItemProcSI
         Dim siEfetivada As Boolean
         Dim empresaEfetivada As Short
         Dim obraEfetivada As String = ""
         Dim processoEfetivado As Integer
         Dim qtdeProcessados As Integer = 0
         Dim qtdeProcessadosN As Integer = 0
         Dim qtdeProcessadosV As Integer = 0
         Dim numProcessoFrete As Integer = 0
         Dim gerProcSIsCalcularCustoTransfFechMes As New List(Of Repositorio.ItemProcSIInfo)
         ' Nothing to move: the call is reported as a success with no writes, which also
         ' guarantees the FirstOrDefault calls below find an element.
         If _apropriacaoPorData = False Or _listaOrigem.Count = 0 Or _listaDestino.Count = 0 Then
            resultado.Sucesso = True
            Return resultado
         End If

         Dim listaItemProcSIInfoOrigem As New List(Of Repositorio.ItemProcSIInfo)
         Dim SiPendente As New SiPendente.SiPendenteValidacao
         Dim listaCompInsInfo As New List(Of Repositorio.CompInsInfo)
         Dim CompIns As New Repositorio.CompIns
         Dim conv As New Comp.DataSetConverter
         Dim lista_s As New List(Of String)
         Dim lista_s_S As New List(Of String)
         Dim consulta As String = String.Empty
         Dim gerObras As New Comp.GerObras
         Dim GerProcPgto As New Comp.GerProcessoPagamento
         ' The automatic-closing flag and both ProjecaoSI instances are taken from the first
         ' origin row, so all rows are assumed to share its company and job.
         Dim fechamentoAutomatico As Boolean = gerObras.VerificarFechamentoAutomatico(_listaOrigem.FirstOrDefault().Empresa_itsi, _listaOrigem.FirstOrDefault().Obra_itsi)
         Dim projSI As New ProjecaoSI(_listaOrigem.FirstOrDefault().Empresa_itsi, _listaOrigem.FirstOrDefault().Obra_itsi, fechamentoAutomatico, True)
         If Not calcularCustoTransfFechMes Then
            For Each itemProcSIInfo_origem In _listaOrigem
               _EventosAcoesValue.onExecutarAcao("Apropriação por data de pagamento: executando atualização de custo na origem (" & qtdeProcessadosN.ToString & ") ... ")
               qtdeProcessadosN += 1

               ' A month with a zero monthly discount has the row's discount cleared before
               ' saving. The acréscimo below follows the same rule, so only months with a
               ' registered value keep these fields.
               Dim valorDescontoOuAcrescimo As ValorDescontoEAcrescimoDasSIsPorMes = _valoresDescontoNasSIsSemRegistroDescontoPorMes.Find(Function(vdda) vdda.mes = itemProcSIInfo_origem.PLMes_itsi)
               If valorDescontoOuAcrescimo.valorDesconto = 0 Then
                  itemProcSIInfo_origem.ValDesconto_itsi = 0
               End If
               valorDescontoOuAcrescimo = _valoresDescontoNasSIsSemRegistroDescontoPorMes.Find(Function(vdda) vdda.mes = itemProcSIInfo_origem.PLMes_itsi)
               If valorDescontoOuAcrescimo.valorAcrescimo = 0 Then
                  itemProcSIInfo_origem.ValAcrescimo_itsi = 0
               End If

               ' The origin row is saved first, and its key is then queued for SI regeneration.
               ' ProjecaoSI receives the key both through its properties and as a SiPendInfo with
               ' zeroed quantities and values.
               gerItemProcSI.GravarItemProcSi(itemProcSIInfo_origem)
               With projSI
                  .empresa = itemProcSIInfo_origem.Empresa_itsi
                  .obra = itemProcSIInfo_origem.Obra_itsi
                  .item = itemProcSIInfo_origem.Item_itsi
                  .contrato = itemProcSIInfo_origem.Contrato_itsi
                  .produto = itemProcSIInfo_origem.Prod_itsi
                  .servico = itemProcSIInfo_origem.Comp_itsi
                  .insumo = itemProcSIInfo_origem.InsumoPL_itsi
                  .mes = itemProcSIInfo_origem.PLMes_itsi
                  .listaSIGerar.Add(New Repositorio.SiPendInfo(itemProcSIInfo_origem.Empresa_itsi, itemProcSIInfo_origem.Obra_itsi, itemProcSIInfo_origem.InsumoPL_itsi, itemProcSIInfo_origem.Comp_itsi, itemProcSIInfo_origem.Item_itsi, 0, 0, itemProcSIInfo_origem.PLMes_itsi, itemProcSIInfo_origem.Contrato_itsi, itemProcSIInfo_origem.Prod_itsi, 0, 0, 0, 0))
               End With
            Next

            ' All origin SIs are regenerated in one call, and a failure stops the process before
            ' any destination row is touched. Afterwards projSI is replaced so that the
            ' destination keys are queued separately.
            resultado = projSI.GerarSILista(usuarioLog, moedaAtiva)
            If Not resultado.Sucesso Then
               Return resultado
            End If

            'zerar variável para  destino
            projSI = New ProjecaoSI(_listaOrigem.Item(0).Empresa_itsi, _listaOrigem.Item(0).Obra_itsi, fechamentoAutomatico, True)
            qtdeProcessadosN = 0

            For Each itemProcSIInfo_destino In _listaDestino
               ' Each key is built with "|" separators and a dd/MM/yyyy date so that it matches
               ' the SQL concatenation with CONVERT style 103. Single quotes are doubled because
               ' the keys go straight into an IN list.
               lista_s.Add((itemProcSIInfo_destino.Empresa_itsi & "|" & itemProcSIInfo_destino.Obra_itsi & "|" & itemProcSIInfo_destino.NumProc_itsi & "|" & itemProcSIInfo_destino.InsumoProc_itsi & "|" & itemProcSIInfo_destino.Item_itsi & "|" & itemProcSIInfo_destino.Prod_itsi & "|" & itemProcSIInfo_destino.Contrato_itsi & "|" & itemProcSIInfo_destino.Comp_itsi & "|" & itemProcSIInfo_destino.InsumoPL_itsi & "|" & itemProcSIInfo_destino.PLMes_itsi.ToString("dd/MM/yyyy")).Replace("'", "''"))
               lista_s_S.Add((itemProcSIInfo_destino.Empresa_itsi & "|" & itemProcSIInfo_destino.Obra_itsi & "|" & itemProcSIInfo_destino.Item_itsi & "|" & itemProcSIInfo_destino.Prod_itsi & "|" & itemProcSIInfo_destino.Contrato_itsi & "|" & itemProcSIInfo_destino.Comp_itsi & "|" & itemProcSIInfo_destino.InsumoPL_itsi & "|" & itemProcSIInfo_destino.PLMes_itsi.ToString("dd/MM/yyyy")).Replace("'", "''"))
            Next

            'carregar em dataset e converter para lista
            consulta = String.Format("SELECT * 
                          FROM ItemProcSI 
                         WHERE CAST(Empresa_itsi AS VARCHAR) + '|' + Obra_itsi + '|' + CAST(NumProc_itsi AS VARCHAR) + '|' + InsumoProc_itsi + '|' + Item_itsi + '|' + CAST(Prod_itsi AS VARCHAR)+ '|' + CAST(Contrato_itsi AS VARCHAR)+ '|' + Comp_itsi + '|' + InsumoPL_itsi + '|' + CONVERT(VARCHAR, PLMes_itsi, 103) IN ('{0}')", String.Join("','", lista_s.ToArray))
            ' Despite its name, listaItemProcSIInfoOrigem receives the rows already stored under
            ' the destination keys. These are the amounts the destinations are merged with below.
            genericItemProcSI.loadDefaultView(consulta)
            listaItemProcSIInfoOrigem = conv.DataTableToList(Of Repositorio.ItemProcSIInfo)(genericItemProcSI.GetDataSet().Tables(0))

            'carregar em dataset e converter para lista
            consulta = String.Format("SELECT * 
                          FROM CompIns 
                         WHERE CAST(Empresa_cins AS VARCHAR) + '|' + Obra_cins + '|' + Item_cins + '|' + CAST(Prod_cins AS VARCHAR)+ '|' + CAST(Contrato_cins AS VARCHAR)+ '|' + Comp_cins + '|' + Ins_cins + '|' + CONVERT(VARCHAR, Mes_cins, 103) IN ('{0}')", String.Join(" ','", lista_s_S.ToArray))
            ' CompIns rows are looked up by the shorter key, without process and process input, to
            ' check below that a planning entry exists for each new destination.
            CompIns.loadDefaultView(consulta)
            listaCompInsInfo = conv.DataTableToList(Of Repositorio.CompInsInfo)(CompIns.GetDataSet().Tables(0))

            'verifica se o processo vinculado a frete
            numProcessoFrete = ConsultarProcessoVinculadoFrete(_listaOrigem.Item(0).Empresa_itsi, _listaOrigem.Item(0).Obra_itsi, _listaOrigem.Item(0).NumProc_itsi)

         End If

         ' In month-closing mode listaItemProcSIInfoOrigem and listaCompInsInfo stay empty and
         ' numProcessoFrete stays 0. Every destination therefore takes the not-found branch and is
         ' only collected.
         For Each itemProcSIInfo_destino In _listaDestino
            _EventosAcoesValue.onExecutarAcao("Apropriação por data de pagamento: executando atualização de custo no destino (" & qtdeProcessadosV.ToString & ") ... ")
            qtdeProcessadosV += 1

            ' Matches a stored row on all ten key fields, the same fields used in lista_s,
            ' including process number and process input.
            Dim x As Integer = listaItemProcSIInfoOrigem.FindIndex(Function(itsi) itemProcSIInfo_destino.Empresa_itsi = itsi.Empresa_itsi And
                                                               itemProcSIInfo_destino.Obra_itsi = itsi.Obra_itsi And
                                                               itemProcSIInfo_destino.NumProc_itsi = itsi.NumProc_itsi And
                                                               itemProcSIInfo_destino.InsumoProc_itsi = itsi.InsumoProc_itsi And
                                                               itemProcSIInfo_destino.Item_itsi = itsi.Item_itsi And
                                                               itemProcSIInfo_destino.Prod_itsi = itsi.Prod_itsi And
                                                               itemProcSIInfo_destino.Contrato_itsi = itsi.Contrato_itsi And
                                                               itemProcSIInfo_destino.Comp_itsi = itsi.Comp_itsi And
                                                               itemProcSIInfo_destino.InsumoPL_itsi = itsi.InsumoPL_itsi And
                                                               itemProcSIInfo_destino.PLMes_itsi = itsi.PLMes_itsi)
            ' Discount and acréscimo are cleared on every destination. They are copied back only
            ' from a matching stored row in a month with a non-zero registered value.
            itemProcSIInfo_destino.ValDesconto_itsi = 0
            itemProcSIInfo_destino.ValAcrescimo_itsi = 0

            If x <> -1 Then
               ' Prices add up. If a destination of 50 meets a stored row of 100, it becomes 150,
               ' and the stored entry is also set to 150. A second destination with the same key
               ' and a price of 30 then ends at 180.
               itemProcSIInfo_destino.Preco_itsi += Comp.MetodosGerais.Dec(listaItemProcSIInfoOrigem(x).Preco_itsi)
               listaItemProcSIInfoOrigem(x).Preco_itsi = itemProcSIInfo_destino.Preco_itsi
               ' In a maintenance call, a destination that already has an excluded installment
               ' keeps its own value. Otherwise the stored excluded installment is added to it.
               If (origemManut = False) Or (itemProcSIInfo_destino.ValParcelaExcluida_itsi = 0) Then
                  itemProcSIInfo_destino.ValParcelaExcluida_itsi += Comp.MetodosGerais.Dec(listaItemProcSIInfoOrigem(x).ValParcelaExcluida_itsi)
                  Dim valorDescontoOuAcrescimo As ValorDescontoEAcrescimoDasSIsPorMes = _valoresDescontoNasSIsSemRegistroDescontoPorMes.Find(Function(vdda) vdda.mes = itemProcSIInfo_destino.PLMes_itsi)
                  If valorDescontoOuAcrescimo.valorDesconto <> 0 Then itemProcSIInfo_destino.ValDesconto_itsi = Comp.MetodosGerais.Dec(listaItemProcSIInfoOrigem(x).ValDesconto_itsi)
                  valorDescontoOuAcrescimo = _valoresDescontoNasSIsSemRegistroDescontoPorMes.Find(Function(vdda) vdda.mes = itemProcSIInfo_destino.PLMes_itsi)
                  If valorDescontoOuAcrescimo.valorAcrescimo <> 0 Then itemProcSIInfo_destino.ValAcrescimo_itsi = Comp.MetodosGerais.Dec(listaItemProcSIInfoOrigem(x).ValAcrescimo_itsi)
               End If
               ' In month-closing mode the destination is re-dated to mesOrigem and kept in memory
               ' instead of being saved.
               If calcularCustoTransfFechMes = True Then
                  itemProcSIInfo_destino.PLMes_itsi = mesOrigem
                  gerProcSIsCalcularCustoTransfFechMes.Add(itemProcSIInfo_destino)
               Else
                  gerItemProcSI.GravarItemProcSi(itemProcSIInfo_destino)
               End If
            Else
               ' A destination with no stored row starts with no excluded installment.
               itemProcSIInfo_destino.ValParcelaExcluida_itsi = 0

               If calcularCustoTransfFechMes = True Then
                  itemProcSIInfo_destino.PLMes_itsi = mesOrigem
                  gerProcSIsCalcularCustoTransfFechMes.Add(itemProcSIInfo_destino)
               Else
                  ' The planning check compares company, job, product, contract, service, input
                  ' and month. The item is not compared here even though it is part of lista_s_S.
                  Dim t As Integer = listaCompInsInfo.FindIndex(Function(cins) itemProcSIInfo_destino.Empresa_itsi = cins.Empresa_cins And
                                                      itemProcSIInfo_destino.Obra_itsi = cins.Obra_cins And
                                                      itemProcSIInfo_destino.Prod_itsi = cins.Prod_cins And
                                                      itemProcSIInfo_destino.Contrato_itsi = cins.Contrato_cins And
                                                      itemProcSIInfo_destino.Comp_itsi = cins.Comp_cins And
                                                      itemProcSIInfo_destino.InsumoPL_itsi = cins.Ins_cins And
                                                      itemProcSIInfo_destino.PLMes_itsi = cins.Mes_cins)
                  ' A new destination without a planning row aborts with a planning message.
                  ' Origin SIs and destinations saved earlier in this loop remain written.
                  If t = -1 Then
                     resultado.AddMensagem(SiPendente.MontaMensagemPlanejamento(itemProcSIInfo_destino.Empresa_itsi, itemProcSIInfo_destino.Obra_itsi, itemProcSIInfo_destino.PLMes_itsi, itemProcSIInfo_destino.Comp_itsi, itemProcSIInfo_destino.InsumoPL_itsi, itemProcSIInfo_destino.Item_itsi, itemProcSIInfo_destino.Contrato_itsi, itemProcSIInfo_destino.Prod_itsi, 0, 2, itemProcSIInfo_destino.Preco_itsi, 0, itemProcSIInfo_destino.Preco_itsi, 0))
                     resultado.Sucesso = False
                     Return resultado
                  Else
                     gerItemProcSI.GravarItemProcSi(itemProcSIInfo_destino)

                     ' Linked processes are created only for destinations that did not exist
                     ' before, when the class flags ask for them or a discount link exists.
                     If Me._ProcessoVinculado Or Me._existeDescontoVinculado Then
                        Me.CriarProcessoVinculado(itemProcSIInfo_destino.Empresa_itsi, itemProcSIInfo_destino.Obra_itsi, itemProcSIInfo_destino.NumProc_itsi, itemProcSIInfo_destino.InsumoProc_itsi, itemProcSIInfo_destino.Item_itsi, itemProcSIInfo_destino.Contrato_itsi, itemProcSIInfo_destino.Prod_itsi, itemProcSIInfo_destino.Comp_itsi, itemProcSIInfo_destino.InsumoPL_itsi, itemProcSIInfo_destino.PLMes_itsi)
                     End If

                     ' The freight process found before the loop is linked to each new destination
                     ' as well.
                     If numProcessoFrete <> 0 Then
                        Me.CriarProcessoVinculado(itemProcSIInfo_destino.Empresa_itsi, itemProcSIInfo_destino.Obra_itsi, itemProcSIInfo_destino.NumProc_itsi, itemProcSIInfo_destino.InsumoProc_itsi, itemProcSIInfo_destino.Item_itsi, itemProcSIInfo_destino.Contrato_itsi, itemProcSIInfo_destino.Prod_itsi, itemProcSIInfo_destino.Comp_itsi, itemProcSIInfo_destino.InsumoPL_itsi, itemProcSIInfo_destino.PLMes_itsi, numProcessoFrete)
                     End If

                     ' After any link creation, InserirProcVincVinculosFaltantes completes the
                     ' remaining links for the whole process.
                     If Me._ProcessoVinculado Or Me._existeDescontoVinculado Or numProcessoFrete <> 0 Then
                        'Verificando se já possui algum registro de processo vinculado para o processo em questão
                        Me.InserirProcVincVinculosFaltantes(itemProcSIInfo_destino.Empresa_itsi, itemProcSIInfo_destino.Obra_itsi, itemProcSIInfo_destino.NumProc_itsi)
                     End If
                  End If
               End If
            End If

            ' Every destination key is queued for SI regeneration, whether it was merged or newly
            ' created, except in month-closing mode.
            If calcularCustoTransfFechMes = False Then
               With projSI
                  .empresa = itemProcSIInfo_destino.Empresa_itsi
                  .obra = itemProcSIInfo_destino.Obra_itsi
                  .item = itemProcSIInfo_destino.Item_itsi
                  .contrato = itemProcSIInfo_destino.Contrato_itsi
                  .produto = itemProcSIInfo_destino.Prod_itsi
                  .servico = itemProcSIInfo_destino.Comp_itsi
                  .insumo = itemProcSIInfo_destino.InsumoPL_itsi
                  .mes = itemProcSIInfo_destino.PLMes_itsi
                  .listaSIGerar.Add(New Repositorio.SiPendInfo(itemProcSIInfo_destino.Empresa_itsi, itemProcSIInfo_destino.Obra_itsi,
                                                               itemProcSIInfo_destino.InsumoPL_itsi, itemProcSIInfo_destino.Comp_itsi,
                                                               itemProcSIInfo_destino.Item_itsi, 0, 0, itemProcSIInfo_destino.PLMes_itsi,
                                                               itemProcSIInfo_destino.Contrato_itsi, itemProcSIInfo_destino.Prod_itsi,
                                                               0, 0, 0, 0))
               End With
            End If

            ' These keep only the last destination's values, so the steps after the loop act on a
            ' single process even if destinations span several.
            empresaEfetivada = itemProcSIInfo_destino.Empresa_itsi
            obraEfetivada = itemProcSIInfo_destino.Obra_itsi
            processoEfetivado = itemProcSIInfo_destino.NumProc_itsi
         Next

         ' Destination SIs are regenerated only after all destinations are saved. A failure here
         ' returns with those rows already written.
         resultado = projSI.GerarSILista(usuarioLog, moedaAtiva)
         If Not resultado.Sucesso Then
            Return resultado
         End If

         ' In month-closing mode this step ends the work: the advance, adjustment and validation
         ' steps below are skipped.
         If calcularCustoTransfFechMes = True Then
            Dim GerFechamentoMes As New GerFechamentoMes
            GerFechamentoMes.InserirCustoTransferirProcessos(gerProcSIsCalcularCustoTransfFechMes)
            resultado.Sucesso = True
            Return resultado
         End If

         Using gerContratos As New Comp.GerContratos
            ' If the last process has contract addendum rows, EfetivarAlteracaoAdiantamento is run
            ' for every origin row.
            Dim dsAditivosPL As Repositorio.AdContSi = gerContratos.ConsultarAdContSiPorProcesso(empresaEfetivada, obraEfetivada, processoEfetivado)
            If dsAditivosPL.RowCount <> 0 Then
               For Each itemProcSIInfo_origem In _listaOrigem
                  EfetivarAlteracaoAdiantamento(itemProcSIInfo_origem)
               Next
            End If
         End Using

         'Atualizar Itens dos processos vinculados (Multicontrato)
         If (obraEfetivada.Trim <> "") And _executarAtualizarItemProcSI Then
            ' Runs only when at least one destination was processed, so obraEfetivada is not
            ' blank, and only when _executarAtualizarItemProcSI is set.
            Me.AjustarItemProcSIForaDoDesembolso(empresaEfetivada, obraEfetivada, processoEfetivado)
            ' The validation against approved contract values runs only if the surcharge and
            ' discount update succeeded, and its result is returned as it stands.
            resultado = Me.AtualizarAcrescDescApropDataPagamento(empresaEfetivada, obraEfetivada, processoEfetivado, moedaAtiva, usuarioLog)
            If Not resultado.Sucesso Then Return resultado
            'PBI 34710
            resultado = ValidarSIsAprovadasXContratoPL(empresaEfetivada, obraEfetivada, processoEfetivado)
            If Not resultado.Sucesso Then Return resultado
            'PBI 34710 
         End If

         resultado.Sucesso = True

         Return resultado
      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' For each contract tied to the payment process, runs the line-level comparison query and
   ''' writes a block of messages for every line that is out of balance. Success is decided only by
   ''' whether Mensagem trims to empty after both loops.
   ''' </summary>
   Public Function ValidarSIsAprovadasXContratoPL(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer) As Comp.ResultadoExecucao
      Dim resultado As New Comp.ResultadoExecucao
      Dim consulta As String = String.Empty
      Dim rs1, rs2 As UAUADODB.Recordset
      Dim contratosRelacionadosAoPagamento As New DAL.SqlClientEntity
      ''PBI 34710 
      Try
         With contratosRelacionadosAoPagamento
            ' The first recordset has one row per contract of the process that has a measurement
            ' code, exposed under the alias contrato.
            rs1 = .LoadSqlRecordset(MontarConsultaContratosRelacionadosAProcessoDePgto(empresa, obra, processo), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            While Not rs1.EOF
               ' A separate validation query is built and run for each contract, so the number of
               ' queries grows with the number of contracts returned.
               consulta = MontarConsultaValidacaoSIsAprovadasXContratoPL(empresa, obra, rs1.Fields("contrato").Value)
               rs2 = .LoadSqlRecordset(consulta, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

               While Not rs2.EOF
                  ' Each mismatched line produces a fixed sequence of messages: a header, the key
                  ' fields, the approved value and the ItemProcSI total.
                  resultado.Mensagem = $"O processo {processo} não poderá ser atualizado, pois com a atualização o valor aprovado do contrato ficou diferente das SIs aprovadas geradas."
                  resultado.Mensagem = $"Produto: {rs2.Fields("Produto_contpl").Value}"
                  resultado.Mensagem = $"Contrato: {rs2.Fields("Contrato_contpl").Value}"
                  resultado.Mensagem = $"Item: {rs2.Fields("Item_contpl").Value}"
                  resultado.Mensagem = $"Serviço: {rs2.Fields("Serv_contpl").Value}"
                  resultado.Mensagem = $"Insumo: {rs2.Fields("Ins_contpl").Value}"
                  resultado.Mensagem = $"Valor aprovado: {rs2.Fields("ValorAprov_contpl").Value}"
                  resultado.Mensagem = $"Valor das SIs aprovadas: {rs2.Fields("TotalItemProcSI").Value}"
                  resultado.Mensagem = ""
                  rs2.MoveNext()

               End While

               rs1.MoveNext()
            End While

            ' No mismatched rows means the loops left Mensagem untouched, so this reports success.
            resultado.Sucesso = resultado.Mensagem.Trim = ""
            Return resultado
         End With
      Catch ex As Exception
         Throw
      End Try

   End Function
   ''' <summary>
   ''' Builds the SQL text listing the contracts of one payment process. Only rows with both a
   ''' contract and a measurement code are included.
   ''' </summary>
   Private Function MontarConsultaContratosRelacionadosAProcessoDePgto(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer) As String
      Dim consulta As String = String.Empty
      Try
         ' Only the text job code is embedded between quotes, so its quotes are doubled. Company
         ' and process are numeric and inserted as they are.
         Dim obraSql As String = Replace(obra, "'", "''")
         consulta = $"SELECT dp.Contrato_Proc contrato
                    FROM Dados_Proc AS dp 
                    WHERE dp.Empresa_proc = {empresa} AND dp.Obra_Proc = '{obraSql}' AND dp.Num_Proc = {processo} AND dp.Contrato_Proc IS NOT NULL AND dp.CodMed_Proc IS NOT NULL"

         Return consulta
      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' Builds the SQL that returns the planning lines of one contract whose approved value does not
   ''' match the SIs generated for it.
   ''' </summary>
   Private Function MontarConsultaValidacaoSIsAprovadasXContratoPL(ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer) As String
      Dim consulta As String = String.Empty
      Try
         Dim obraSql As String = Replace(obra, "'", "''")
         ' For each ContratoPl line, qty times price of the ItemProcSI rows is summed over the
         ' processes of the contract. Those processes come from Dados_proc or from paid
         ' ContasPagas rows (Status_pag = 1) that meet the document-type, measurement or
         ' zero-measurement conditions. The UNION removes processes found in both. AdContSI prices
         ' are added on top. A line is returned only if it differs from the approved value by more
         ' than 0.01. For example, approved 1000.00 against 990.00 plus 9.98 leaves 0.02 and is
         ' returned. Lines with no processes count as 0.
         consulta = $"SELECT *, CAST(CAST(TotalItemProcSI AS NUMERIC(18,2)) + CAST(TotalAdContSI AS NUMERIC(18,2)) AS NUMERIC(18,2)) AS TotalGeral FROM (
                        SELECT Empresa_contpl, Obra_contpl, CodCont_contpl, Ins_contpl,Item_contPl, Serv_contpl, Produto_contpl, Contrato_contpl,MAX(TabProcs.Processo) AS Processo,
                             CAST(ValorVinc_contpl AS NUMERIC(18,2)) AS ValorVinc_contpl, CAST(ValorAprov_contpl AS NUMERIC(18,2)) AS ValorAprov_contpl,
                             SUM(CAST(COALESCE(CAST(qtde_itsi AS NUMERIC(18, 2 )),0) * COALESCE(CAST(preco_itsi AS NUMERIC(18,2)),0) AS NUMERIC(18,2))) AS TotalItemProcSI,
                               (SELECT SUM(CAST(COALESCE(Preco_AdSi,0) AS NUMERIC(18,2))) AS Preco_AdSI
                                FROM AdContSI
                                   WHERE Empresa_adsi = Empresa_ContPl
                                   AND Obra_adsi = Obra_contpl
                                   AND Item_adsi = Item_contPl
                                   AND Prod_adsi = Produto_contpl
                                   AND Contrato_adsi = Contrato_contpl
                                   AND Comp_adsi = Serv_contpl
                                   AND InsumoPL_adsi = Ins_contpl
                                   AND NumContrato_adsi = CodCont_contpl
                               ) AS TotalAdContSI
                        FROM ContratoPl
                          INNER JOIN Contratos
                             ON Empresa_contpl = Empresa_cont
                             AND CodCont_contpl = Cod_cont
                             AND Obra_contpl = Obra_cont
                          LEFT JOIN (
                                   SELECT Empresa_proc AS Empresa, Obra_proc AS Obra, Num_proc AS Processo, Data_proc AS Data, Contrato_Proc AS Contrato
                                      From Dados_proc
                                      LEFT JOIN DadosProcParam ON Empresa_procpar = Empresa_proc AND Obra_procpar = Obra_proc AND NumProc_procpar = Num_proc
                                      Where (TipoDoc_Proc = 7 Or (ISNULL(CodMed_Proc, 0) > 0 AND TipoDoc_proc <> 19) Or MedicaoZero_ProcPar = 1) 
                                      GROUP BY Empresa_proc, Obra_proc, Num_proc, Contrato_proc, Data_proc
                                   UNION
                                   SELECT Empresa_pag AS Empresa, ObraProc_pag AS Obra, NumProc_pag AS Processo, DataProc_pag AS Data, Contrato_Pag AS Contrato
                                      From ContasPagas
                                      LEFT JOIN DadosProcParam ON Empresa_procpar = Empresa_pag AND Obra_procpar = ObraProc_pag AND NumProc_procpar = NumProc_pag
                                      Where (TipoProc_pag = 7 Or (ISNULL(CodMed_Pag, 0) > 0 AND TipoProc_pag <> 19) Or MedicaoZero_ProcPar = 1) AND Status_pag = 1 
                                      GROUP BY Empresa_pag, ObraProc_pag, NumProc_pag, Contrato_pag, DataProc_pag
                                   ) TabProcs
                             ON TabProcs.Empresa = Empresa_cont
                             AND TabProcs.Contrato = Cod_cont
                             AND TabProcs.Obra = Obra_cont
                          LEFT JOIN ItemProcSI
                             ON Empresa_itsi = Empresa_contpl
                             AND Obra_itsi = Obra_contpl
                             AND NumProc_itsi = TabProcs.Processo
                             AND Item_itsi = Item_contPl
                             AND Prod_itsi = Produto_contpl
                             AND Contrato_itsi = Contrato_contpl
                             AND Comp_itsi = Serv_contpl
                             AND InsumoPL_itsi = Ins_contpl
                        WHERE Empresa_ContPl =  {empresa}
                          AND Obra_contpl = '{obraSql}'
                          AND CodCont_contpl = {contrato}
                          AND Contratos.DtInicio_cont >= '08/28/2006' AND (NOT (Contratos.DtFim_cont < '01/01/2008' AND Contratos.Situacao_cont <> 0))
                        GROUP BY Empresa_contpl, Obra_contpl, CodCont_contpl, Ins_contpl, Serv_contpl, Produto_contpl, Contrato_contpl, ValorVinc_contpl,ValorAprov_contpl,Item_contPl,Situacao_cont
                        ) TabGeral
                        WHERE ValorAprov_ContPl <> (ISNULL(TotalItemProcSI, 0) + ISNULL(TotalAdContSI, 0))
                        AND ABS(ValorAprov_ContPl - (ISNULL(TotalItemProcSI, 0) + ISNULL(TotalAdContSI, 0))) > 0.01
                        ORDER BY Empresa_contpl, Obra_contpl, CodCont_contpl, Ins_contPl,Item_contPl"
         ' The text is returned unexecuted, and the caller runs it once per contract.
         Return consulta
      Catch ex As Exception
         Throw
      End Try
   End Function
End Class
