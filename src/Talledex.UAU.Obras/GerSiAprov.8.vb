' Copies the SI cost items of a payment process into a second process, adjusts cost appropriation
' after payment dates change, checks whether appropriation by payment date may go on, and approves
' planning requests in a batch. The copy splits each installment across the process items by their
' share of the contract value. It then rounds the query results to cents and draws the copied
' amounts down from the original process's SI balances. The date-change adjustment validates the
' old and new installment lists before applying them, then removes zero-valued SI items.
' AddJustificativaLista fills _listaJustificativas, and AprovarProcessoPlanejamento later hands
' that collection to the batch approval, so justifications must be added before approving.
Option Explicit On
Imports System.Data.SqlClient

Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerSiAprov

    ''' <summary>
    ''' Runs two passes of the same algorithm, first over the original process's installments and
    ''' then over the new process's installments. Both passes feed one shared listaItemProcSi. It
    ''' then gives each item of both processes the entries of that list that match its insumo code,
    ''' and returns processoNovo, which it has changed in place.
    ''' </summary>
    Public Function CopiarItemProcSiParaNovoProcesso(ProcessoOriginal As ProcessoPagamento, processoNovo As ProcessoPagamento) As ProcessoPagamento
        Dim ret As ProcessoPagamento
        Dim itemProcSIInfo As New ItemProcSIInfo
        Dim listaItemProcSi As New List(Of ItemProcSIInfo)
        Dim itemProcSi As New ItemProcSIInfo
        Dim GerProcessoPag As New GerProcessoPagamento

        Try
            ' First pass: for every installment of the original process, each item's share of that
            ' installment is priced through ConsultarItemProcSiPorProcesso and subtracted from the
            ' matching SI entry of the original process.
            For Each Parc As Parc_ProcInfo In ProcessoOriginal.ListaParcProc
                Dim valParc As Double = Parc.ValorParc_Proc
                Dim valItem As Double = 0
                ' The total is recomputed for every installment but does not change between them.
                ' If items exist and their total is zero, the Decimal division below throws
                ' DivideByZeroException. With no items the inner loop never runs.
                Dim valTotalContrato = ProcessoOriginal.ListaItensProcesso.Sum(Function(x) x.Itens_proc.QtdeProc_Item * x.Itens_proc.ValUnitProc_Item)
                Dim perc As Double
                Dim valParcItem As Double
                For Each itensProcessoPagamento As ItensProcessoPagamento In ProcessoOriginal.ListaItensProcesso
                    ' Share of the contract value: an item with quantity 2 and unit price 50 in a
                    ' 400 contract gives perc 0.25, so a 1000 installment gives valItem 250.
                    perc = (CDec(itensProcessoPagamento.Itens_proc.QtdeProc_Item) * CDec(itensProcessoPagamento.Itens_proc.ValUnitProc_Item)) / CDec(valTotalContrato)
                    ' Items whose quantity or unit price makes their value zero or negative
                    ' produce no query and no SI entries.
                    If perc > 0 Then
                        valItem = (CDec(valParc) * CDec(perc))
                        ' The reference month is passed as the string "01/MM/yyyy", the first day
                        ' of the installment's payment month, together with the item's share and
                        ' its insumo code. The returned object is walked row by row through
                        ' DefaultView.
                        Dim itensProcSi = ConsultarItemProcSiPorProcesso(ProcessoOriginal.Dados_proc.Empresa_proc,
                                                                         ProcessoOriginal.Dados_proc.Obra_Proc,
                                                                         ProcessoOriginal.Dados_proc.Num_Proc,
                                                                         "01/" & Parc.DtPagParc_Proc.ToString("MM/yyyy"),
                                                                         valItem,
                                                                         itensProcessoPagamento.Itens_proc.CodInsProc_Item)
                        ' Holds the running rounding drift (rounded minus unrounded) of this
                        ' query's rows, so the last row can absorb it.
                        Dim somaitem As Double = 0
                        While Not itensProcSi.DefaultView.EOF
                            ' Finds the process item with the row's insumo code, then the SI entry
                            ' in it whose ten key fields, process number included, equal the
                            ' row's. Its Preco_itsi is the balance this loop consumes.
                            Dim itemSi = ProcessoOriginal.ListaItensProcesso.Find(Function(x) x.CodInsumo = itensProcSi.DefaultView.Fields("InsumoProc_itsi").Value).ListaItemProcSi.Find(Function(x)
                                                                                                                                                                                              Return x.Empresa_itsi = itensProcSi.DefaultView.Fields("Empresa_itsi").Value And
                                                                               x.Obra_itsi = itensProcSi.DefaultView.Fields("Obra_itsi").Value And
                                                                               x.NumProc_itsi = itensProcSi.DefaultView.Fields("NumProc_itsi").Value And
                                                                               x.InsumoProc_itsi = itensProcSi.DefaultView.Fields("insumoproc_itsi").Value And
                                                                               x.Item_itsi = itensProcSi.DefaultView.Fields("Item_itsi").Value And
                                                                               x.Prod_itsi = itensProcSi.DefaultView.Fields("Prod_itsi").Value And
                                                                               x.Contrato_itsi = itensProcSi.DefaultView.Fields("Contrato_itsi").Value And
                                                                               x.Comp_itsi = itensProcSi.DefaultView.Fields("Comp_itsi").Value And
                                                                               x.InsumoPL_itsi = itensProcSi.DefaultView.Fields("InsumoPL_itsi").Value And
                                                                               x.PLMes_itsi = itensProcSi.DefaultView.Fields("PLMes_itsi").Value
                                                                            End Function)
                            ' Each row's calculated value is rounded to cents, with halves rounded
                            ' away from zero.
                            valItem = CDec(Math.Round(itensProcSi.DefaultView.Fields("ValorSiCalc_itsi").Value, 2, MidpointRounding.AwayFromZero))
                            ' The drift is added before the last-row check, so it also includes
                            ' the last row's own rounding.
                            somaitem = somaitem + (valItem - CDec(itensProcSi.DefaultView.Fields("ValorSiCalc_itsi").Value))

                            ' On the last row the total drift is removed. For example, raw values
                            ' 3.335, 3.335 and 3.33 round to 3.34 and 3.34 with drift 0.01, so the
                            ' last row becomes 3.33 − 0.01 = 3.32 and the three rows sum to 10.00,
                            ' like the raw ones.
                            If itensProcSi.DefaultView.AbsolutePosition = itensProcSi.DefaultView.RecordCount Then
                                valItem = valItem - somaitem
                                valItem = CDec(Math.Round(valItem, 2, MidpointRounding.AwayFromZero))
                            End If
                            ' The remaining balance never goes below zero. valParcItem receives
                            ' the full valItem in both branches, so the copied amount is not
                            ' limited by what was left.
                            If CDec(itemSi.Preco_itsi) - CDec(valItem) < 0 Then
                                valParcItem = CDec(valItem)
                                itemSi.Preco_itsi = 0
                            Else
                                itemSi.Preco_itsi = CDec(itemSi.Preco_itsi) - CDec(valItem)
                                valParcItem = CDec(valItem)
                            End If

                            ' Builds the copied entry from the query object's fields, with this
                            ' pass's process number, valParcItem as price and two zero amounts.
                            itemProcSIInfo = (New ItemProcSIInfo(itensProcSi.Empresa_itsi, itensProcSi.Obra_itsi, ProcessoOriginal.Dados_proc.Num_Proc,
                                                         itensProcSi.InsumoProc_itsi, itensProcSi.Item_itsi, itensProcSi.Prod_itsi,
                                                         itensProcSi.Contrato_itsi, itensProcSi.Comp_itsi, itensProcSi.InsumoPL_itsi, itensProcSi.PLMes_itsi,
                                                         itensProcSi.Qtde_itsi, valParcItem, itensProcSi.Porc_itsi, 0, 0, itensProcSi.ValParcelaExcluida_itsi,
                                                         itensProcSi.PorcItem_itsi))
                            ' The match key leaves out NumProc_itsi. An entry built in either pass
                            ' therefore merges with any earlier entry that agrees on the other
                            ' nine fields, including entries from the other pass.
                            Dim indexItemProcSI = listaItemProcSi.FindIndex(Function(x) x.Empresa_itsi = itemProcSIInfo.Empresa_itsi And
                                                                           x.Obra_itsi = itemProcSIInfo.Obra_itsi And
                                                                            x.InsumoProc_itsi = itemProcSIInfo.InsumoProc_itsi And
                                                                            x.Item_itsi = itemProcSIInfo.Item_itsi And
                                                                            x.Prod_itsi = itemProcSIInfo.Prod_itsi And
                                                                            x.Contrato_itsi = itemProcSIInfo.Contrato_itsi And
                                                                            x.Comp_itsi = itemProcSIInfo.Comp_itsi And
                                                                            x.InsumoPL_itsi = itemProcSIInfo.InsumoPL_itsi And
                                                                            x.PLMes_itsi = itemProcSIInfo.PLMes_itsi)
                            ' A new key is appended. A repeated key only adds its price to the
                            ' first entry, whose other fields stay as they were.
                            If indexItemProcSI = -1 Then
                                listaItemProcSi.Add(itemProcSIInfo)
                            Else
                                listaItemProcSi(indexItemProcSI).Preco_itsi = listaItemProcSi(indexItemProcSI).Preco_itsi + itemProcSIInfo.Preco_itsi
                            End If
                            ' Without this advance EOF would never be reached and the loop would
                            ' not end.
                            itensProcSi.DefaultView.MoveNext()
                        End While
                    End If
                Next
            Next

            ' Second pass over the new process's installments and items, using the same splitting,
            ' rounding and merging as the first pass.
            For Each Parc As Parc_ProcInfo In processoNovo.ListaParcProc
                Dim valParc As Double = Parc.ValorParc_Proc
                Dim valItem As Double = 0
                Dim valTotalContrato = processoNovo.ListaItensProcesso.Sum(Function(x) x.Itens_proc.QtdeProc_Item * x.Itens_proc.ValUnitProc_Item)
                Dim perc As Double
                Dim valParcItem As Double
                For Each itensProcessoPagamento As ItensProcessoPagamento In processoNovo.ListaItensProcesso
                    perc = (CDec(itensProcessoPagamento.Itens_proc.QtdeProc_Item) * CDec(itensProcessoPagamento.Itens_proc.ValUnitProc_Item)) / CDec(valTotalContrato)
                    If perc > 0 Then
                        valItem = (CDec(valParc) * CDec(perc))
                        ' The query still uses the original process's company, work and process
                        ' number, with the new process's installment dates and item shares.
                        Dim itensProcSi = ConsultarItemProcSiPorProcesso(ProcessoOriginal.Dados_proc.Empresa_proc,
                                                                     ProcessoOriginal.Dados_proc.Obra_Proc,
                                                                     ProcessoOriginal.Dados_proc.Num_Proc,
                                                                     "01/" & Parc.DtPagParc_Proc.ToString("MM/yyyy"),
                                                                     valItem,
                                                                     itensProcessoPagamento.Itens_proc.CodInsProc_Item)
                        Dim somaitem As Double = 0
                        While Not itensProcSi.DefaultView.EOF
                            ' Balances are looked up in the original process's items, so this pass
                            ' goes on drawing down the original's Preco_itsi values.
                            Dim itemSi = ProcessoOriginal.ListaItensProcesso.Find(Function(x) x.CodInsumo = itensProcSi.DefaultView.Fields("InsumoProc_itsi").Value).ListaItemProcSi.Find(Function(x)
                                                                                                                                                                                              Return x.Empresa_itsi = itensProcSi.DefaultView.Fields("Empresa_itsi").Value And
                                                                               x.Obra_itsi = itensProcSi.DefaultView.Fields("Obra_itsi").Value And
                                                                               x.NumProc_itsi = itensProcSi.DefaultView.Fields("NumProc_itsi").Value And
                                                                               x.InsumoProc_itsi = itensProcSi.DefaultView.Fields("insumoproc_itsi").Value And
                                                                               x.Item_itsi = itensProcSi.DefaultView.Fields("Item_itsi").Value And
                                                                               x.Prod_itsi = itensProcSi.DefaultView.Fields("Prod_itsi").Value And
                                                                               x.Contrato_itsi = itensProcSi.DefaultView.Fields("Contrato_itsi").Value And
                                                                               x.Comp_itsi = itensProcSi.DefaultView.Fields("Comp_itsi").Value And
                                                                               x.InsumoPL_itsi = itensProcSi.DefaultView.Fields("InsumoPL_itsi").Value And
                                                                               x.PLMes_itsi = itensProcSi.DefaultView.Fields("PLMes_itsi").Value
                                                                            End Function)
                            ' Same cent rounding as in the first pass. somaitem was reset above
                            ' for this query's rows.
                            valItem = CDec(Math.Round(itensProcSi.DefaultView.Fields("ValorSiCalc_itsi").Value, 2, MidpointRounding.AwayFromZero))
                            somaitem = somaitem + (valItem - CDec(itensProcSi.DefaultView.Fields("ValorSiCalc_itsi").Value))

                            ' The last row absorbs this query's accumulated drift, as in the first
                            ' pass.
                            If itensProcSi.DefaultView.AbsolutePosition = itensProcSi.DefaultView.RecordCount Then
                                valItem = valItem - somaitem
                                valItem = CDec(Math.Round(valItem, 2, MidpointRounding.AwayFromZero))
                            End If
                            ' Balance floored at zero. The full rounded value is still copied.
                            If CDec(itemSi.Preco_itsi) - CDec(valItem) < 0 Then
                                valParcItem = CDec(valItem)
                                itemSi.Preco_itsi = 0
                            Else
                                itemSi.Preco_itsi = CDec(itemSi.Preco_itsi) - CDec(valItem)
                                valParcItem = CDec(valItem)
                            End If

                            ' Entries from this pass carry the new process's number. A merge into
                            ' a first-pass entry keeps that entry's number.
                            itemProcSIInfo = (New ItemProcSIInfo(itensProcSi.Empresa_itsi, itensProcSi.Obra_itsi, processoNovo.Dados_proc.Num_Proc,
                                                             itensProcSi.InsumoProc_itsi, itensProcSi.Item_itsi, itensProcSi.Prod_itsi,
                                                             itensProcSi.Contrato_itsi, itensProcSi.Comp_itsi, itensProcSi.InsumoPL_itsi, itensProcSi.PLMes_itsi,
                                                             itensProcSi.Qtde_itsi, valParcItem, itensProcSi.Porc_itsi, 0, 0, itensProcSi.ValParcelaExcluida_itsi,
                                                             itensProcSi.PorcItem_itsi))
                            ' Same nine-field key without the process number as in the first pass.
                            Dim indexItemProcSI = listaItemProcSi.FindIndex(Function(x) x.Empresa_itsi = itemProcSIInfo.Empresa_itsi And
                                                                           x.Obra_itsi = itemProcSIInfo.Obra_itsi And
                                                                            x.InsumoProc_itsi = itemProcSIInfo.InsumoProc_itsi And
                                                                            x.Item_itsi = itemProcSIInfo.Item_itsi And
                                                                            x.Prod_itsi = itemProcSIInfo.Prod_itsi And
                                                                            x.Contrato_itsi = itemProcSIInfo.Contrato_itsi And
                                                                            x.Comp_itsi = itemProcSIInfo.Comp_itsi And
                                                                            x.InsumoPL_itsi = itemProcSIInfo.InsumoPL_itsi And
                                                                            x.PLMes_itsi = itemProcSIInfo.PLMes_itsi)
                            If indexItemProcSI = -1 Then
                                listaItemProcSi.Add(itemProcSIInfo)
                            Else
                                listaItemProcSi(indexItemProcSI).Preco_itsi = listaItemProcSi(indexItemProcSI).Preco_itsi + itemProcSIInfo.Preco_itsi
                            End If

                            ' Advances the cursor so the While reaches EOF.
                            itensProcSi.DefaultView.MoveNext()
                        End While
                    End If
                Next
            Next
            ' Each item of the new process gets a fresh list holding the combined entries with its
            ' insumo code.
            For Each itensProcessoPagamento In processoNovo.ListaItensProcesso
                itensProcessoPagamento.ListaItemProcSi = listaItemProcSi.Where(Function(x) x.InsumoProc_itsi = itensProcessoPagamento.CodInsumo).ToList
            Next
            ' The original process's items are filtered from the same combined list. ToList copies
            ' only references, so both processes hold the same ItemProcSIInfo objects, and a
            ' change made through one is seen through the other.
            For Each itensProcessoPagamento In ProcessoOriginal.ListaItensProcesso
                itensProcessoPagamento.ListaItemProcSi = listaItemProcSi.Where(Function(x) x.InsumoProc_itsi = itensProcessoPagamento.CodInsumo).ToList
            Next

            ' ret is the same object that was passed as processoNovo.
            ret = processoNovo
        Catch ex As Exception
            ' Rethrows without wrapping, keeping the original stack trace.
            Throw
        End Try

        Return ret
    End Function
#Region "Apropriação Pagamento"
    ''' <summary>
    ''' Realiza a alteração do valor da parcela conforme apropriação ocorrida na alteração da data de pagamento.
    ''' </summary>
    ''' <param name="parcelasOrigem">Tipo Collection contendo a lista de parcelas antes da alteração. Chamar funçao para modelar lista: ApropriacaoDataPagamento.RetornarListaParcelas</param>
    ''' <param name="parcelasDestino">Tipo Collection contendo a lista de parcelas depois da alteração. Chamar funçao para modelar lista: ApropriacaoDataPagamento.RetornarListaParcelas</param> 
    ''' <param name="empresa">Código da Empresa</param>
    ''' <param name="obra">Código da Obra</param>
    ''' <param name="processo">Código do Processo</param>
    ''' <param name="moeda">Moeda Padrão da obra</param>
    ''' <returns>True - Alterado com sucesso | False - Não foi alterado devido regras de alocação.</returns>
    Public Function AjustarCustoApropriacaoDtPgto(parcelasOrigem As Object, parcelasDestino As Object, empresa As Int16, obra As String,
                                                  processo As Int32, moeda As String, usuario As String, procVinc As Boolean, Optional executarAtualItemProcSI As Boolean = True) As ResultadoExecucao

        Dim ret As New ResultadoExecucao
        Dim msg As String
        Dim clsApropriacao As New ApropriacaoDataPagamento

        Try
            ret.Sucesso = False
            ' Both flags are set on the appropriation object before any of its methods is called.
            clsApropriacao.ProcessoVinculado = procVinc
            clsApropriacao.executarAtualizarItemProcSI = executarAtualItemProcSI
            ' The validation result replaces ret, so the False set just above only holds until
            ' this call returns.
            ret = clsApropriacao.ValidarAlteracaoLista(parcelasOrigem, parcelasDestino, empresa, obra, processo)
            If ret.Sucesso = False Then
                ' On failure the validator's message is appended to a text naming the process and
                ' work. Earlier messages are cleared, so only this combined message is returned
                ' and nothing is applied.
                msg = "O custo Do processo " & processo & ", Obra " & obra & " não foi alterado conforme a apropriação por data de pagamento!" & ret.Mensagem
                ret.LimparMensagem()
                ret.AddMensagem(msg)
                Return ret
            End If

            'Alterar o custo do item e contrato, através das parcelas originais. O valorItem vai ser alterado, mas a alocação deverá manter-se
            ret = clsApropriacao.EfetivarAlteracao(moeda, usuario, False, False, "")

            'Elimina os itens de custo com valor zerado para evitar que a exportação dê erro na classe de custo nullo zero.
            EliminarItemProcSIZero(empresa, obra, processo, 0, False, "")

            ' This returns the result of EfetivarAlteracao. EliminarItemProcSIZero runs whether or
            ' not that result reports success.
            Return ret
        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Valida se a tabela de Saída está com cancelamento controla estoque habilitado para validar se a apropriação pode continuar.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ValidarSaidaApropriacaoPorDataPagamento(empresa As Integer, obra As String, processo As Integer) As Boolean
        ' Stays True when the process has no DadosProcParam row or its flag is not 1. Only the
        ' stock-controlled exit check below sets it to False.
        Dim valid As Boolean = True
        Dim dpp As New DadosProcParam
        Dim def As New Saida
        Dim fd As Field

        Try

            'Aqui verifica-se se o processo aprópria mesmo cancelado.
            dpp.loadDefaultView($"Select COALESCE(ApropDataPgto_procpar, 0) Aprop 
                                                  FROM DadosProcParam 
                                                 WHERE Empresa_ProcPar = {empresa} 
                                                   AND Obra_ProcPar =  '{Replace(obra, "'", "''")}'
                                                   AND NumProc_ProcPar = {processo}")
            ' The work code has its single quotes doubled so it stays inside the SQL literal.
            ' Company and process are numeric and are inserted as they are.
            If dpp.RowCount > 0 Then
                ' Flag 1 means appropriation by payment date is switched on for this process.
                ' COALESCE turns a null flag into 0.
                If dpp.GetColumn("Aprop") = 1 Then
                    ' Looks for any exit of the same process with ControlaEst_sai = 1.
                    def.loadDefaultView($" SELECT * 
                                                  FROM Saida 
                                                 WHERE Empresa_sai = {empresa}
                                                   AND Obra_sai    = '{Replace(obra, "'", "''")}'
                                                   AND NumProc_sai = {processo}
                                                   AND ControlaEst_sai = 1 ")
                    ' The check writes as well as reads: it switches the flag off before returning
                    ' False. A later call for the same process therefore finds the flag at 0 and
                    ' returns True.
                    If def.RowCount > 0 Then
                        'atualiza o campo, caso tenha alguma saída com o cancelamento habilitado.
                        dpp.ExecuteSql($"UPDATE DadosProcParam
                                                          SET ApropDataPgto_procpar = 0  
                                                         FROM DadosProcParam 
                                                        WHERE Empresa_ProcPar = {empresa} 
                                                          AND Obra_ProcPar =  '{Replace(obra, "'", "''")}'
                                                          AND NumProc_ProcPar = {processo}")

                        valid = False
                    End If
                End If
            End If

            ' The result is returned by assigning to the function name.
            ValidarSaidaApropriacaoPorDataPagamento = valid

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Stores the justification key under its request number. AprovarProcessoPlanejamento passes
    ''' the whole collection to AprovarSolicitacaoEmLote, so keys must be added before that call.
    ''' </summary>
    Public Sub AddJustificativaLista(ByVal numSolicitacao As Integer, ByVal chaveJust As String)
        Try
            _listaJustificativas.Add(numSolicitacao, chaveJust)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Turns a comma-separated list of request numbers into integers, fills in department and cargo
    ''' from the login when no department is given, and approves all the requests in one batch
    ''' together with the stored justifications.
    ''' </summary>
    Public Function AprovarProcessoPlanejamento(login As String, numSolicitacoes As String, Optional codDepto As String = "", Optional codCargo As String = "") As ResultadoExecucao
        Dim execucaoAprov As ResultadoExecucao
        Try
            ' The approval object is built with the login and the fixed currency string "R$".
            Dim gerAprovacao = New EfetivarAprovacaoPlanejamento(login, "R$")
            Dim resultadoAcao As New ResultadoExecucao
            Dim listSolicitacoes As New List(Of Integer)
            Dim class_gercomp As New GerMedicao
            'Remove caracteres especiais no final do código
            If Right(numSolicitacoes, 1) = "," Then
                ' Only one trailing comma is dropped. For example, ",12,34," becomes ",12,34" here
                ' and "12,34" after the next step.
                numSolicitacoes = numSolicitacoes.Remove(numSolicitacoes.Length - 1)
            End If
            If Left(numSolicitacoes, 1) = "," Then
                ' Only one leading comma is removed.
                numSolicitacoes = numSolicitacoes.Substring(1, numSolicitacoes.Length - 1)
            End If
            ' Each segment is converted implicitly to Integer when added. A segment that is not a
            ' whole number makes the conversion throw, and the exception propagates out.
            For Each solicitacao In numSolicitacoes.Split(",")
                listSolicitacoes.Add(solicitacao)
            Next

            ' A codCargo passed without a department is also handed to the lookup together with
            ' codDepto and the login.
            If codDepto = "" Then
                class_gercomp.RetornarDeptoCargoUsuario(login, codDepto, codCargo)
            End If

            ' The collected request numbers, department, cargo and all justifications gathered
            ' through AddJustificativaLista go to the batch approval, whose result is returned
            ' unchanged.
            execucaoAprov = gerAprovacao.AprovarSolicitacaoEmLote(listSolicitacoes, codDepto, codCargo, _listaJustificativas)
        Catch ex As Exception
            Throw
        End Try
        Return execucaoAprov
    End Function
End Class
