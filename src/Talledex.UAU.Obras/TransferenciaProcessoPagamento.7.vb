' Builds and queues the SQL that moves payment-process links and their stock-output (SiSaida)
' records from origin plan entries to destination plan entries. It also deletes the old link rows.
' _listaPlanTransfCusto is the shared origin-to-destination map: a link is carried over only when
' all five of its origin keys match an entry, and the destination keys then come from that entry.
' Statements accumulate on cmdSQL, and the list overload of ExcluirSisProcessoPagamentoMesmaObra
' runs everything queued. MontarInsertProcVincMesmaObra only returns text and queues nothing.
' AdicionarVinculosTransfProcessos copies the loaded links into a caller's list of plan inputs.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.BD
Imports Talledex.UAU.Comp.BD.SqlParam
Imports Talledex.UAU.Comp.Controladores
Imports Talledex.UAU.Comp.Enumeradores
Imports Talledex.UAU.Comp.Exceptions
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class TransferenciaProcessoPagamento

#Region "Propriedades privadas"

#End Region ' FIM DAS PROPRIEDADES E VARIAVEIS PRIVADAS.

#Region "Métodos"

    ''' <summary>
    ''' Doubles every single quote so a value can sit inside a quoted SQL literal, e.g. D'agua
    ''' becomes D''agua; numeric values are interpolated without it.
    ''' </summary>
    Private Function TextoSQL(valor As String) As String
        Return Replace(valor, "'", "''")
    End Function

    ''' <summary>
    ''' Returns one INSERT per link that has a plan entry, joined by line breaks, or an empty string
    ''' when the list is empty or nothing matches. Company, obra, item, product, contract, service
    ''' and input come from the destination side of the plan entry, while process number, process
    ''' input, month and linked process number are kept from the link.
    ''' </summary>
    Private Function MontarInsertProcVincMesmaObra(vinculos As List(Of ProcVincInfo)) As String
        Try
            Dim retorno As New Text.StringBuilder
            For Each vinc In vinculos
                ' Matches the five origin keys of the plan entry against the link, and the
                ' first match wins. Links with no matching plan entry produce no INSERT and
                ' are dropped silently.
                Dim index = _listaPlanTransfCusto.FindIndex(Function(x) x.ProdutoOrigem = vinc.Prod_PrVinc And x.ContratoOrigem = vinc.Contrato_PrVinc And
                                                                x.ServicoOrigem.ToUpper = vinc.Comp_PrVinc.ToUpper And x.ItemOrigem = vinc.Item_PrVinc And
                                                                x.InsumoOrigem.ToUpper = vinc.InsumoPL_PrVinc.ToUpper)
                ' FindIndex returns -1 when no plan entry matches.
                If index <> -1 Then
                    ' Text columns are quoted and escaped, numeric keys go in bare, and the month
                    ' is rendered by FormatarDataBD, so the column order here must stay aligned
                    ' with the VALUES order.
                    retorno.AppendLine($"INSERT INTO ProcVinc
                                (
                                Empresa_PrVinc,
                                Obra_PrVinc,
                                NumProc_PrVinc,
                                InsumoProc_PrVinc,
                                Item_PrVinc,
                                Prod_PrVinc,
                                Contrato_PrVinc,
                                Comp_PrVinc,
                                InsumoPL_PrVinc,
                                PLMes_PrVinc,
                                NumProcVinc_PrVinc
                                )
                                VALUES
                                (
                                {Me._listaPlanTransfCusto.Item(index).Empresa},
                                '{TextoSQL(Me._listaPlanTransfCusto.Item(index).ObraDestino)}',
                                {vinc.NumProc_PrVinc},
                                '{TextoSQL(vinc.InsumoProc_PrVinc)}',
                                '{TextoSQL(Me._listaPlanTransfCusto.Item(index).ItemDestino)}',
                                {Me._listaPlanTransfCusto.Item(index).ProdutoDestino},
                                {Me._listaPlanTransfCusto.Item(index).ContratoDestino},
                                '{TextoSQL(Me._listaPlanTransfCusto.Item(index).ServicoDestino)}',
                                '{TextoSQL(Me._listaPlanTransfCusto.Item(index).InsumoDestino)}',
                                {MetodosGerais.FormatarDataBD(vinc.PLMes_PrVinc, False)},
                                {vinc.NumProcVinc_PrVinc}
                                );")

                End If

            Next

            Return retorno.ToString

        Catch ex As Exception
            Throw
        Finally

        End Try

    End Function

    ''' <summary>
    ''' For each link with a plan entry and each saída of the origin process, reads the SI
    ''' applications of the link's company, obra and month and queues one SiSaida insert per row of
    ''' that saída, using destination plan keys. The process written is numProcessoDestino unless it
    ''' is 0, e.g. origin 15 with the default destination gives 15.
    ''' </summary>
    Public Sub MontarInsertSiSaidaTransf(numProcessoOrigem As Integer, vinculos As List(Of ItemProcSIInfo), _listaSaidaProcessos As List(Of SaidaInfo), Optional numProcessoDestino As Integer = 0)
        Try
            Dim retorno As New Text.StringBuilder
            Dim objSaida As New GerSaida
            Dim rsSaida As UAUADODB.Recordset = New UAUADODB.Recordset
            Dim index As Integer
            For Each vinc In vinculos
                index = _listaPlanTransfCusto.FindIndex(Function(x As PlanejamentoOrigemDestino) x.ProdutoOrigem = vinc.Prod_itsi And x.ContratoOrigem = vinc.Contrato_itsi And
                                                                            x.ServicoOrigem.ToUpper = vinc.Comp_itsi.ToUpper And x.ItemOrigem = vinc.Item_itsi And
                                                                            x.InsumoOrigem.ToUpper = vinc.InsumoPL_itsi.ToUpper)
                ' Links with no plan entry produce no SiSaida rows at all.
                If index = -1 Then Continue For

                ' Only saídas recorded for the origin process are considered.
                For Each saida In _listaSaidaProcessos.Where(Function(x) x.NumProc_sai = numProcessoOrigem).ToList

                    ' The recordset is fetched again for each saída, so each filter below starts
                    ' from a fresh cursor.
                    rsSaida = objSaida.ConsultarAplicacaoPorSI(vinc.Empresa_itsi, vinc.Obra_itsi, vinc.PLMes_itsi, -1L)

                    ' Filter hides every row of other saídas; if none belong to this one, EOF is
                    ' true at once and nothing is queued.
                    rsSaida.Filter = $"NumSai_saisi = {saida.NumSai_sai}"
                    Do While Not rsSaida.EOF
                        If Not rsSaida.EOF Then
                            Me.cmdSQL.AdicionarComando(objSaida.MontarInsertSiSaida(Me._listaPlanTransfCusto.Item(index).Empresa,
                                                                                    Me._listaPlanTransfCusto.Item(index).ObraDestino,
                                                                                    rsSaida.Fields("NumSai_saisi").Value,
                                                                                    If(numProcessoDestino = 0, numProcessoOrigem, numProcessoDestino),
                                                                                    vinc.PLMes_itsi,
                                                                                    rsSaida.Fields("Ins_saisi").Value,
                                                                                    Me._listaPlanTransfCusto.Item(index).ItemDestino,
                                                                                    Me._listaPlanTransfCusto.Item(index).ProdutoDestino,
                                                                                    Me._listaPlanTransfCusto.Item(index).ContratoDestino,
                                                                                    Me._listaPlanTransfCusto.Item(index).ServicoDestino,
                                                                                    Me._listaPlanTransfCusto.Item(index).InsumoDestino,
                                                                                    MetodosGerais.Dec(rsSaida.Fields("QtdeSaida_saisi").Value),
                                                                                    MetodosGerais.Dec(rsSaida.Fields("QtdeSaida_saisiSemConv").Value),
                                                                                    MetodosGerais.Dec(rsSaida.Fields("VerbaSaida_saisi").Value),
                                                                                    MetodosGerais.Dec(rsSaida.Fields("Preco_saisi").Value),
                                                                                    rsSaida.Fields("G1G2_saisi").Value))
                            ' Without MoveNext the loop would never reach EOF.
                            rsSaida.MoveNext()
                        End If
                    Loop

                Next
            Next

        Catch ex As Exception
            Throw
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Queues the deletes of each selected process, using the links in _listaItemProcSIProcessos,
    ''' and then runs all commands on cmdSQL in one call. Any failure is rethrown, so a returned
    ''' result always has Sucesso set to True.
    ''' </summary>
    Public Function ExcluirSisProcessoPagamentoMesmaObra(_listaProcessosSel As List(Of Dados_ProcInfo)) As ResultadoExecucao
        Try
            Dim retorno As New ResultadoExecucao
            retorno.Sucesso = False

            For Each procSel In _listaProcessosSel
                ExcluirSisProcessoPagamentoMesmaObra(procSel.Num_Proc, _listaItemProcSIProcessos)
            Next

            ' Runs after the loop so the deletes of all processes go out together; commands queued
            ' on cmdSQL before this call, such as the SiSaida inserts, run here as well.
            cmdSQL.ExecutarComandos("Transferência de processos de pagamento", True, True)

            retorno.Sucesso = True

            Return retorno

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' For each link of the given process, looks up the SiSaida rows by the full ItemProcSi key and
    ''' builds a ProcVinc and an ItemProcSi delete for that key. It then queues the SiSaida delete
    ''' first, followed by the ProcVinc and ItemProcSi deletes.
    ''' </summary>
    Public Sub ExcluirSisProcessoPagamentoMesmaObra(numProcesso As Integer, vinculos As List(Of ItemProcSIInfo))

        Try
            Dim objSaida As New GerSaida
            Dim numSisSaidPorChave As String = ""
            Dim retornoItemProcSi As New Text.StringBuilder
            Dim retornoProcVinc As New Text.StringBuilder

            ' Cleared per process so SiSaida numbers found for an earlier process are not deleted
            ' again; within one process the list grows across links.
            _listaSiSaidaProcessos.Clear()
            For Each vinc In vinculos.Where(Function(x) x.NumProc_itsi = numProcesso).ToList

                _listaSiSaidaProcessos.AddRange(objSaida.ConsultarSiSaidaPorChaveItemProcSi(vinc.Empresa_itsi, vinc.Obra_itsi, vinc.NumProc_itsi, vinc.InsumoProc_itsi,
                                                                                            vinc.Contrato_itsi, vinc.Prod_itsi, vinc.Item_itsi, vinc.PLMes_itsi, vinc.Comp_itsi, vinc.InsumoPL_itsi).GetToList(Of SiSaidaInfo)())

                ' Rebuilt from the whole accumulated list on every pass, so after the loop it
                ' holds the distinct numbers of all links, e.g. rows 7, 7 and 9 give "7,9".
                numSisSaidPorChave = String.Join(",", _listaSiSaidaProcessos.GroupBy(Function(x) x.Num_sisai).Select(Function(w) w.Key).ToArray)

                retornoProcVinc.AppendLine(Me.MontarDeleteProcVincPorChave(vinc.Empresa_itsi, vinc.Obra_itsi, numProcesso, vinc.InsumoProc_itsi, vinc.Prod_itsi, vinc.Contrato_itsi,
                                                   vinc.Item_itsi, vinc.Comp_itsi, vinc.InsumoPL_itsi, vinc.PLMes_itsi))

                retornoItemProcSi.AppendLine(Me.MontarDeleteItemProcSiPorChave(vinc.Empresa_itsi, vinc.Obra_itsi, numProcesso, vinc.InsumoProc_itsi, vinc.Prod_itsi, vinc.Contrato_itsi,
                                                   vinc.Item_itsi, vinc.Comp_itsi, vinc.InsumoPL_itsi, vinc.PLMes_itsi))
            Next

            ' Skipped when no SiSaida rows were found, since an empty IN () list would not be
            ' valid SQL.
            If numSisSaidPorChave <> "" Then
                cmdSQL.AdicionarComando(Me.MontarDeleteSiSaidaPorChave(numSisSaidPorChave))
            End If

            ' Both builders stay empty when the process has no links, so nothing is queued for it.
            If retornoProcVinc.ToString <> "" Then
                cmdSQL.AdicionarComando(retornoProcVinc.ToString)
            End If

            If retornoItemProcSi.ToString <> "" Then
                cmdSQL.AdicionarComando(retornoItemProcSi.ToString)
            End If

        Catch ex As Exception
            Throw
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Expects a non-empty, comma-separated list of numbers; it is placed into the IN clause
    ''' without quoting or escaping.
    ''' </summary>
    Private Function MontarDeleteSiSaidaPorChave(numSiSaida As String) As String
        Try

            Return $"DELETE FROM SiSaida
                      WHERE Num_SiSai IN ({numSiSaida})"

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Matches one ProcVinc row set on all ten key columns. mes is passed through CDate, so it must
    ''' be a string convertible to a date, otherwise the conversion throws before any SQL is built.
    ''' </summary>
    Public Function MontarDeleteProcVincPorChave(empresa As Integer, obra As String, processo As Integer, insumoProc As String, produto As Integer, contrato As Integer, item As String, servico As String, insumoPL As String, mes As String) As String
        Try

            Return $"DELETE FROM ProcVinc
                      WHERE Empresa_PrVinc = {empresa} 
                        AND Obra_PrVinc = '{TextoSQL(obra)}' 
                        AND NumProc_PrVinc = {processo}
                        AND InsumoProc_PrVinc = '{TextoSQL(insumoProc)}'
                        AND Prod_PrVinc = {produto}
                        AND Contrato_PrVinc = {contrato} 
                        AND Item_PrVinc = '{TextoSQL(item)}' 
                        AND Comp_PrVinc = '{TextoSQL(servico)}'
                        AND InsumoPl_PrVinc = '{TextoSQL(insumoPL)}'
                        AND PLMes_PrVinc = {MetodosGerais.FormatarDataBD(CDate(mes), False)}"

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same ten-column key as the ProcVinc delete, applied to the ItemProcSi columns, with the same
    ''' requirement that mes converts to a date.
    ''' </summary>
    Public Function MontarDeleteItemProcSiPorChave(empresa As Integer, obra As String, processo As Integer, insumoProc As String, produto As Integer, contrato As Integer, item As String, servico As String, insumoPL As String, mes As String) As String
        Try

            Return $"DELETE FROM ItemProcSi
                      WHERE Empresa_itsi = {empresa} 
                        AND Obra_itsi = '{TextoSQL(obra)}' 
                        AND NumProc_itsi = {processo}
                        AND InsumoProc_itsi = '{TextoSQL(insumoProc)}'
                        AND Prod_itsi = {produto}
                        AND Contrato_itsi = {contrato} 
                        AND Item_itsi = '{TextoSQL(item)}' 
                        AND Comp_itsi = '{TextoSQL(servico)}'
                        AND InsumoPl_itsi = '{TextoSQL(insumoPL)}'
                        AND PLMes_itsi = {MetodosGerais.FormatarDataBD(CDate(mes), False)}"

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Appends one DadosInsumoPL per loaded link, built from the link's origin plan keys and month,
    ''' so the caller's list also covers plan inputs referenced by payment processes. No duplicate
    ''' check is made: two links on the same plan input add two entries.
    ''' </summary>
    Public Sub AdicionarVinculosTransfProcessos(listaInsumosPlanOrigemTransf As List(Of DadosInsumoPL))
        Try
            If _listaItemProcSIProcessos.Count = 0 Then Exit Sub

            For Each item In _listaItemProcSIProcessos

                listaInsumosPlanOrigemTransf.Add(New DadosInsumoPL With {
                                                    .Empresa = item.Empresa_itsi,
                                                    .Obra = item.Obra_itsi,
                                                    .Produto = item.Prod_itsi,
                                                    .Contrato = item.Contrato_itsi,
                                                    .Item = item.Item_itsi,
                                                    .Servico = item.Comp_itsi,
                                                    .Insumo = item.InsumoPL_itsi,
                                                    .Mes = item.PLMes_itsi
                                                    })
            Next

        Catch ex As Exception
            Throw

        End Try
    End Sub

#End Region ' FIM DOS MÉTODOS.

End Class 'Fim da classe TransferenciaProcessoPagamento.
