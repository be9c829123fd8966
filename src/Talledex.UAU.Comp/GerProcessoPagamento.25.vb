' Persists and queries the child records of a payment process (ProcessoPagamento) and deletes
' whole processes. The Gravar and Atualizar methods copy the process number from Dados_proc, or
' from a parameter, onto each child row before inserting it, so the process must already have a
' number. The Consultar methods either set an entity's Where fields and call Query.Load("AND"), or
' build SQL text and fill the entity through loadDefaultView. ExcluirProcessoPagamento runs a
' fixed sequence of deletions for each selected process, ending with the process data itself, and
' the Try blocks only rethrow, leaving error handling to callers.
Imports Talledex.UAU.Repositorio

Partial Public Class GerProcessoPagamento

#Region "Metodos Acres/Desc Medição"

    ''' <summary>
    ''' Saves the addition/discount rows of a measurement (listaAcrescDescMedicao), stamping each
    ''' with the process number first. A process number of zero or below saves nothing and returns a
    ''' failure message instead.
    ''' </summary>
    Public Function GravarAcrescimoDescontoMedicao(ByVal processo As ProcessoPagamento) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try

            resultado.Sucesso = True

            ' Dados_proc.Num_Proc must be positive: a process not yet saved (number 0) cannot own
            ' child rows, so the loop is skipped.
            If processo.Dados_proc.Num_Proc > 0 Then

                For Each acrescDescInfo In processo.listaAcrescDescMedicao

                    ' The number is copied onto every row before saving so each row points at this
                    ' process even if it came in without one.
                    acrescDescInfo.NumProc_Acd = processo.Dados_proc.Num_Proc

                    GravarAcresDescMedicao(acrescDescInfo)

                Next

            Else
                resultado.Mensagem = $"O processo {processo.Dados_proc.Num_Proc.ToString()} Não foi encontrado!"

            End If

            resultado.Sucesso = (resultado.Mensagem.Trim() = "")

            Return resultado

        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its original stack trace;
            ' the same pattern is used by every Try block below.
            Throw
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Saves the delivery-date history rows of the process items, each stamped with the process
    ''' number and with the user and time of the change. Success means the message stayed empty.
    ''' </summary>
    Public Function AtualizarHistoricoDTEntregaDoItemDoProcesso(ByVal listaHistorico As List(Of HistoricoDtEntregaInfo), ByVal numProc As Integer,
                                                                ByVal usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        ' One repository entity is reused for every Insert in the loop.
        Dim entidade As New HistoricoDtEntrega

        Try
            resultado.Sucesso = True

            If numProc > 0 Then
                For Each historicoInfo As HistoricoDtEntregaInfo In listaHistorico
                    historicoInfo.NumProc_HDt = numProc
                    historicoInfo.UsrAlt_HDt = usuario
                    ' Now is read on each iteration, so rows saved in one call can carry slightly
                    ' different times.
                    historicoInfo.DataAlt_HDt = Now
                    entidade.Insert(historicoInfo)
                Next
            Else
                resultado.Mensagem = $"O processo {numProc.ToString()} Não foi encontrado!"
            End If

            resultado.Sucesso = (resultado.Mensagem.Trim() = "")
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Saves the receipt rows (Entrada) of the process items, each stamped with the process number.
    ''' </summary>
    Public Function AtualizarEntradaDoItemDoProcesso(ByVal processo As ProcessoPagamento) As ResultadoExecucao
        ' Unlike the two methods above, the process number is not checked here: whatever
        ' Dados_proc.Num_Proc holds, including 0, is written to each row.
        Dim resultado As New ResultadoExecucao
        Dim entidade As New Entrada

        Try
            ' Walks every item and every receipt row under it; an item with an empty ListaEntrada
            ' contributes nothing.
            For Each itemProcesso As ItensProcessoPagamento In processo.ListaItensProcesso
                For Each entradaInfo As EntradaInfo In itemProcesso.ListaEntrada
                    entradaInfo.NumProc_ent = processo.Dados_proc.Num_Proc
                    entidade.Insert(entradaInfo)
                Next
            Next

            ' Sucesso is True whenever no Insert threw; a process without items also returns True.
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Saves the delivery history rows (HistoricoEntrega) of the process items, each stamped with
    ''' the process number.
    ''' </summary>
    Public Function AtualizarHistoricoEntregaDoItemDoProcesso(ByVal processo As ProcessoPagamento) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim entidade As New HistoricoEntrega

        Try
            ' Same two-level walk as the receipt method, over ListaHistoricoEntrega of each item.
            For Each itemProcesso As ItensProcessoPagamento In processo.ListaItensProcesso
                For Each historicoInfo As HistoricoEntregaInfo In itemProcesso.ListaHistoricoEntrega
                    historicoInfo.NumProc_Hen = processo.Dados_proc.Num_Proc
                    entidade.Insert(historicoInfo)
                Next
            Next

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Saves the stock rows (FEstoque) of the process items, each stamped with the process number.
    ''' </summary>
    Public Function AtualizarFEstoqueDoItemDoProcesso(ByVal processo As ProcessoPagamento) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim entidade As New FEstoque

        Try
            For Each itemProcesso As ItensProcessoPagamento In processo.ListaItensProcesso
                ' Same two-level walk over ListaFEstoque; the process number is not validated here
                ' either.
                For Each estoqueInfo As FEstoqueInfo In itemProcesso.ListaFEstoque
                    estoqueInfo.NumProc_Est = processo.Dados_proc.Num_Proc
                    entidade.Insert(estoqueInfo)
                Next
            Next

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function GravarNotFiscProc(info As Notfisc_ProcInfo) As ResultadoExecucao
        Try
            Dim entidade As New Notfisc_Proc
            ' Sucesso starts False and only becomes True when Insert returns without throwing; on
            ' an exception the caller gets the exception, not this result.
            Dim resultado As New ResultadoExecucao With {.Sucesso = False}

            entidade.Insert(info)

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every Notfisc_Proc row of the process, across all its installments; the returned
    ''' entity may hold zero or several rows.
    ''' </summary>
    Public Function ConsultarNotFiscProc(empresa As Integer, obra As String, processo As Integer) As Notfisc_Proc
        Try
            Dim entidade As New Notfisc_Proc
            entidade.Where.Empresa_proc.Value = empresa
            entidade.Where.Obra_Proc.Value = obra
            entidade.Where.Num_Proc.Value = processo
            entidade.Query.Load("AND")

            Return entidade

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same lookup narrowed to one installment (NumParc_Proc).
    ''' </summary>
    Public Function ConsultarNotFiscProc(empresa As Integer, obra As String, processo As Integer, parcela As Integer) As Notfisc_Proc
        Try
            Dim entidade As New Notfisc_Proc
            entidade.Where.Empresa_proc.Value = empresa
            entidade.Where.Obra_Proc.Value = obra
            entidade.Where.Num_Proc.Value = processo
            entidade.Where.NumParc_Proc.Value = parcela
            entidade.Query.Load("AND")

            Return entidade

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the invoice rows linked to one installment of a process, joining on both the invoice
    ''' number and the company so invoices of another company with the same number are excluded.
    ''' </summary>
    Public Function ConsultarNotaFiscal(empresa As Integer, obra As String, processo As Integer, parcela As Integer) As NotasFiscaisEnt
        Dim sql As String = ""
        Dim entidade As New NotasFiscaisEnt

        Try
            ' Single quotes in obra are doubled so the value stays one SQL string literal, e.g.
            ' O'B becomes 'O''B'; the numeric parameters are interpolated directly.
            sql = $"Select *
                    FROM   NotasFiscaisEnt AS nfe
                    INNER JOIN Notfisc_Proc AS np 
                    ON np.NumNfe_Proc = nfe.Num_nfe AND np.Empresa_proc = nfe.Empresa_nfe
                    WHERE np.Empresa_proc = {empresa}
                    AND np.Num_Proc = {processo}
                    AND np.Obra_Proc = '{Replace(obra, "'", "''")}'
                    AND np.NumParc_Proc = {parcela}"

            entidade.loadDefaultView(sql.ToString)

            Return entidade

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists the installments of a process as found in VwProcessos; the GROUP BY collapses the
    ''' view's rows so each installment number appears once.
    ''' </summary>
    Public Function ConsultarParcelasProcVinculadasNF(empresa As Integer, obra As String, processo As Integer) As Parc_Proc
        Dim sql As String = ""
        Dim entidade As New Parc_Proc

        Try
            sql = $"SELECT vp.Empresa_proc, vp.Obra_Proc, vp.Num_Proc, vp.NumParc_Proc
                    FROM VwProcessos AS vp
                    WHERE vp.Empresa_proc = {empresa}
                    AND vp.Obra_Proc = '{Replace(obra, "'", "''")}'
                    AND vp.Num_Proc = {processo}
                    GROUP BY vp.Empresa_proc, vp.Obra_Proc, vp.Num_Proc, vp.NumParc_Proc"

            entidade.loadDefaultView(sql.ToString)

            Return entidade

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Returns, for the given process and insumo codes, the PLMes_itsi months of its ItemProcSI
    ''' rows that also have a Volta row for the same company, obra and month; items without a
    ''' matching Volta row drop out of the inner join.
    ''' </summary>
    Public Function ConsultarMesFechadoPorItemProcSi(empresa As Short, obra As String, processos As Integer, insumos As String) As ItemProcSI
        Dim entidade As New ItemProcSI
        Dim sql As String

        Try
            ' The insumos text is turned into a quoted IN list by MontarListaLiterais, so callers
            ' may pass codes either bare (A1,B2) or already quoted ('A1','B2').
            sql = $"SELECT ips.PLMes_itsi, ip.Empresa_item, ip.NumProc_Item, ip.ObraProc_Item, ip.CodInsProc_Item
                    FROM Itens_Proc AS ip
                    INNER JOIN ItemProcSI AS ips ON ips.InsumoProc_itsi = ip.CodInsProc_Item AND ips.Empresa_itsi = ip.Empresa_item AND ips.NumProc_itsi = ip.NumProc_Item AND ips.Obra_itsi = ip.ObraProc_Item
                    INNER JOIN Volta AS v ON ips.Empresa_itsi = v.Empresa_vo AND ips.Obra_itsi = v.Obra_vo AND ips.PLMes_itsi = v.Mes_vo
                    WHERE ip.Empresa_item = {empresa} AND ip.ObraProc_Item = '{Replace(obra, "'", "''")}' AND ip.NumProc_Item = {processos} AND ip.CodInsProc_Item IN ({MontarListaLiterais(insumos)})
                    GROUP BY ips.PLMes_itsi,ip.Empresa_item, ip.NumProc_Item, ip.ObraProc_Item, ip.CodInsProc_Item"

            entidade.loadDefaultView(sql.ToString)

            Return entidade

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Splits a comma-separated list into items and rebuilds it as quoted SQL literals. Commas and
    ''' spaces inside single quotes are kept, '' inside quotes is read as one quote, and whitespace
    ''' outside quotes is dropped. Example: A1, 'B,2', 'O''X' gives items A1, B,2 and O'X and
    ''' returns 'A1', 'B,2', 'O''X'.
    ''' </summary>
    Private Shared Function MontarListaLiterais(lista As String) As String
        Dim itens As New List(Of String)
        Dim atual As New System.Text.StringBuilder
        Dim entreAspas As Boolean = False
        ' A Nothing list is treated as empty; the final Add then yields one empty item, so the
        ' result is '' rather than an empty string, which keeps IN (...) syntactically valid.
        Dim texto As String = If(lista, "")
        Dim i As Integer = 0

        While i < texto.Length
            Dim c As Char = texto(i)
            If c = "'"c Then
                ' A doubled quote is only an escaped quote while inside a quoted item; the extra
                ' increment skips its second character.
                If entreAspas AndAlso i + 1 < texto.Length AndAlso texto(i + 1) = "'"c Then
                    atual.Append("'"c)
                    i += 1
                Else
                    ' Any other quote opens or closes a quoted section and is itself not copied
                    ' into the item.
                    entreAspas = Not entreAspas
                End If
            ElseIf c = ","c AndAlso Not entreAspas Then
                ' A comma outside quotes closes the current item; a trailing or repeated comma
                ' therefore produces an empty item.
                itens.Add(atual.ToString())
                atual.Clear()
            ElseIf entreAspas OrElse Not Char.IsWhiteSpace(c) Then
                atual.Append(c)
            End If
            i += 1
        End While
        ' The last item has no closing comma, so it is added after the loop.
        itens.Add(atual.ToString())

        Dim resultado As New System.Text.StringBuilder
        For Each item In itens
            If resultado.Length > 0 Then resultado.Append(", ")
            ' Quotes inside each item are doubled again on output, turning the unescaped value
            ' back into a valid literal.
            resultado.Append("'").Append(item.Replace("'", "''")).Append("'")
        Next

        Return resultado.ToString()
    End Function

    ''' <summary>
    ''' Success only when no process item of this company and obra uses the insumo while that insumo
    ''' has all five TransF columns filled; a single such row blocks the action with the message
    ''' below.
    ''' </summary>
    Public Function ValidarInsumoTransacaoFinanceira(empresa As Short, obra As String, insumo As String) As ResultadoExecucao
        Dim sql As String = String.Empty
        Dim entidade As New Itens_Proc
        Dim resultado As New ResultadoExecucao

        Try
            sql = $"SELECT * FROM Itens_proc
                     INNER JOIN Insumos AS i ON i.Empresa_ins = Empresa_item AND ObraProc_Item = i.Obra_ins AND CodInsProc_Item = i.Cod_ins 
                      WHERE Empresa_item = {empresa} AND i.Obra_ins = '{Replace(obra, "'", "''")}' AND i.Cod_ins = '{Replace(insumo, "'", "''")}'
                     AND i.EmpTransF_ins IS NOT NULL
                     AND i.ObraTransF_ins IS NOT NULL
                     AND i.ProdTransF_ins IS NOT NULL
                     AND i.ContratoTransF_ins IS NOT NULL
                     AND i.ItemTransF_ins IS NOT NULL"

            entidade.loadDefaultView(sql.ToString)
            ' RowCount is the only result used; the selected columns themselves are not read.
            resultado.Sucesso = (entidade.RowCount = 0)
            If Not resultado.Sucesso Then
                resultado.Mensagem = "Ação não permitida, o processo é de transação financeira."
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Applies the same four filters as the installment overload of ConsultarNotFiscProc.
    ''' </summary>
    Public Function ConsultarNotFiscParcela(empresa As Integer, obra As String, processo As Integer, parcela As Integer) As Notfisc_Proc
        Try
            Dim entidade As New Notfisc_Proc
            entidade.Where.Empresa_proc.Value = empresa
            entidade.Where.Obra_Proc.Value = obra
            entidade.Where.Num_Proc.Value = processo
            entidade.Where.NumParc_Proc.Value = parcela
            entidade.Query.Load("AND")

            Return entidade

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Parcela defaults to Nothing, which for Integer is 0, so 0 means all installments; likewise
    ''' StatusContasPagas.Ambos leaves Status_Pag unfiltered.
    ''' </summary>
    Public Function ConsultarContasPagas(empresa As Integer, obra As String, processo As Integer, Optional ByVal status As StatusContasPagas = StatusContasPagas.Ambos, Optional ByVal Parcela As Integer = Nothing) As Repositorio.ContasPagas

        Try

            Dim _contasPagas As New Repositorio.ContasPagas

            _contasPagas.Where.Empresa_pag.Value = empresa
            _contasPagas.Where.ObraProc_Pag.Value = obra
            _contasPagas.Where.NumProc_Pag.Value = processo

            ' Comparing with Nothing here is comparing with 0, so installment number 0 can never
            ' be used as a filter.
            If Parcela <> Nothing Then
                _contasPagas.Where.NumParc_Pag.Value = Parcela
            End If

            If Not (status = StatusContasPagas.Ambos) Then
                _contasPagas.Where.Status_Pag.Value = status
            End If

            _contasPagas.Query.Load("AND")

            Return _contasPagas

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the net amount of the process's ContasPagas rows with Status_Pag = 1, or 0 when the
    ''' process has no Parc_Proc rows at all.
    ''' </summary>
    Public Function ConsultarTotalContasPagasProcExisteContasAPagar(empresa As Integer, obra As String, processo As Integer) As Double

        Dim _contasPagas As New Repositorio.ContasPagas
        Dim sql As String
        Dim valorLiqParcela As Double

        Try


            Dim _parcela As New Repositorio.Parc_Proc

            _parcela.Where.Empresa_proc.Value = empresa
            _parcela.Where.Obra_Proc.Value = obra
            _parcela.Where.Num_Proc.Value = processo
            _parcela.Query.Load("AND")


            ' Without installments the SQL is skipped and valorLiqParcela keeps its default of 0.
            If _parcela.RowCount > 0 Then
                ' Each row contributes ValorProc_Pag minus discount plus addition, with missing
                ' values read as 0; e.g. 1000 - 50 + 20 = 970. The outer ISNULL returns 0 when no
                ' row matches instead of NULL.
                sql = $" SELECT ISNULL(SUM((ValorProc_Pag - ISNULL(DescParc_Pag,0)) + ISNULL(AcrescParc_Pag,0)),0) AS ValorLiqParcela
                                             FROM ContasPagas 
                                            WHERE Empresa_pag = {empresa}
                                              AND ObraProc_Pag = '{Replace(obra, "'", "''")}' 
                                              AND NumProc_Pag = {processo}
                                              AND Status_Pag = 1 "

                _contasPagas.loadDefaultView(sql)
                ' The query returns exactly one row because of the aggregate, so GetColumn reads
                ' that single total.
                valorLiqParcela = CDbl(_contasPagas.GetColumn("ValorLiqParcela"))
            End If

            Return valorLiqParcela

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the process row only when its TipoDoc_Proc equals tipo; a process of another type
    ''' returns an empty entity.
    ''' </summary>
    Public Function ConsultarProcessoDadosProcPorChaveETipo(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal tipo As Integer) As Repositorio.Dados_Proc

        Try

            Dim _dadosProc As New Repositorio.Dados_Proc
            _dadosProc.Where.Empresa_proc.Value = empresa
            _dadosProc.Where.Obra_Proc.Value = obra
            _dadosProc.Where.Num_Proc.Value = processo
            _dadosProc.Where.TipoDoc_Proc.Value = tipo
            _dadosProc.Query.Load("AND")

            Return _dadosProc

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same as ConsultarContasPagas but filtered by TipoProc_Pag and with no installment or status
    ''' filter.
    ''' </summary>
    Public Function ConsultarProcessoPorTipoContasPagas(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal tipo As Integer) As Repositorio.ContasPagas

        Try

            Dim _contasPagas As New Repositorio.ContasPagas

            _contasPagas.Where.Empresa_pag.Value = empresa
            _contasPagas.Where.ObraProc_Pag.Value = obra
            _contasPagas.Where.NumProc_Pag.Value = processo
            _contasPagas.Where.TipoProc_Pag.Value = tipo
            _contasPagas.Query.Load("AND")

            Return _contasPagas

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ConsultarHistoricoProcesso(empresa As Integer, obra As String, processo As Integer) As HistoricoProcesso

        Try
            Dim entidade As New HistoricoProcesso

            entidade.Where.Empresa_Hpro.Value = empresa
            entidade.Where.Obra_Hpro.Value = obra
            entidade.Where.NumProc_Hpro.Value = processo
            entidade.Query.Load("AND")

            Return entidade

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up an entry invoice by company and number only, independent of any process.
    ''' </summary>
    Public Function ConsultarNotaFiscEntrada(empresa As Integer, numeroNfe As Integer) As Repositorio.NotasFiscaisEnt

        Try

            Dim _notasFiscaisEnt As New Repositorio.NotasFiscaisEnt

            _notasFiscaisEnt.Where.Empresa_nfe.Value = empresa

            _notasFiscaisEnt.Where.Num_nfe.Value = numeroNfe

            _notasFiscaisEnt.Query.Load("AND")

            Return _notasFiscaisEnt

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes each selected process and the records hanging off it, after first deleting transport
    ''' processes linked to the whole selection. ContasPagas rows are only deleted when
    ''' excluirContasPagas is True.
    ''' </summary>
    Public Function ExcluirProcessoPagamento(empresa As Integer, obra As String, _listaProcessosSel As List(Of Dados_ProcInfo), usuarioLogado As String, Optional excluirContasPagas As Boolean = False) As ResultadoExecucao
        Try
            Dim _itensProc As New Itens_Proc
            Dim _parcProc As New Parc_Proc
            Dim Result As New ResultadoExecucao
            Dim dadosProc As New Repositorio.Dados_Proc
            Dim acrescDescProc As New Repositorio.AcrescDesc_Proc
            Dim _tabelasVinc As New GerAvaliacaoFornecedor
            Dim fvm As New GerFVM
            Dim rVM As New Repositorio.RegistroControleMaterial
            Dim _gerAnexo = New GerAnexo
            Dim codEmp As Integer
            Dim codObr As String
            Dim numProc As Integer
            Dim ProcessosVinculadosFrete As String
            Dim CodOrigem As String

            Result.Sucesso = False

            Dim ListaProcessos As String = ""

            For Each info In _listaProcessosSel

                ' Builds a comma-separated list of the selected process numbers, e.g. 12 and 15
                ' give 12, 15, followed by a trailing separator.
                ListaProcessos = ListaProcessos & info.Num_Proc & ", "

            Next

            If Trim(ListaProcessos) <> "" Then

                ' Cuts the last two characters, the trailing comma and space; an empty selection
                ' leaves the list empty.
                ListaProcessos = Mid(ListaProcessos, 1, Len(ListaProcessos) - 2)

            End If

            ' Linked transport processes are looked up for the entire list at once and deleted
            ' before the per-process loop.
            ProcessosVinculadosFrete = BuscarProcessosVinculadosFrete(empresa, obra, ListaProcessos)

            If ProcessosVinculadosFrete <> "" Then
                ExcluirProcessoTransporteVinculado(empresa, obra, ProcessosVinculadosFrete)
            End If

            For Each info In _listaProcessosSel

                codEmp = info.Empresa_proc
                codObr = info.Obra_Proc
                numProc = info.Num_Proc

                ' Walks the rows returned for this process; for each process referenced by a row
                ' (Empresa_acd, Obra_acd, NumProc_acd), its TipoDoc_Proc is set back to 1 and its
                ' RelAdmObra links removed.
                acrescDescProc = ConsultarAcrescDescProc(codEmp, codObr, numProc, 1, 1, -1)

                While Not acrescDescProc.DefaultView.EOF

                    dadosProc = ConsultarDadosProcPorChave(CInt(acrescDescProc.DefaultView.Fields("Empresa_acd").Value), CStr(acrescDescProc.DefaultView.Fields("Obra_acd").Value), CInt(acrescDescProc.DefaultView.Fields("NumProc_acd").Value))

                    If dadosProc.RowCount > 0 Then

                        dadosProc.TipoDoc_Proc = 1
                        AlterarDadosProc(dadosProc.GetInfoData())

                        ExcluirRelAdmObraProcVinc(CShort(dadosProc.DefaultView.Fields("Empresa_proc").Value), CStr(dadosProc.DefaultView.Fields("Obra_proc").Value), 0, CInt(dadosProc.DefaultView.Fields("Num_proc").Value), 0)

                    End If

                    acrescDescProc.MoveNext()

                End While

                ExcluirRelAdmObraProcVinc(CShort(codEmp), codObr, numProc, 0, 0)

                ' Origin key in upper case, e.g. process 45, obra ab01, company 3 give ITENS_PROC
                ' 45-AB01-3; it must match the key the FVM record was stored under.
                CodOrigem = UCase("ITENS_PROC " + CStr(numProc) + "-" + codObr + "-" + CStr(codEmp))
                rVM = fvm.ConsultarFVMPorOrigem(codEmp, codObr, CodOrigem)

                If rVM.RowCount > 0 Then
                    ' Only the first FVM row returned for the origin is deleted.
                    Result = fvm.ExcluirFVM(CShort(rVM.DefaultView.Fields("Emp_ContMat").Value), CStr(rVM.DefaultView.Fields("Obra_ContMar").Value), CStr(rVM.DefaultView.Fields("Cod_ContMat").Value), CInt(rVM.DefaultView.Fields("Num_ContMat").Value))
                End If

                ' Attachments are keyed the same way but with the PROCESSO prefix, e.g. PROCESSO
                ' 45-AB01-3.
                CodOrigem = UCase("PROCESSO " + CStr(numProc) + "-" + codObr + "-" + CStr(codEmp))

                _gerAnexo.ExcluirAnexos(CodOrigem, codEmp, True, Nothing)

                ExcluirTributoVincProc(codEmp, codObr, numProc)

                Result = ExcluirProcVincReagrupado(CShort(codEmp), codObr, numProc)

                ExcluirAdContSiPorProcesso(codEmp, codObr, numProc)
                ExcluirAdiantamentoContratoPorProcesso(codEmp, codObr, numProc)
                ExcluirSiSaida(codEmp, codObr, numProc)

                ExcluirSiProcesso(codEmp, codObr, numProc)

                ExcluirAcresDescProc(codEmp, codObr, numProc)

                ' Patrimony tables are only cleared for processes whose TipoDoc_Proc is 11 in the
                ' selection passed in.
                If info.TipoDoc_Proc = 11 Then
                    Result = ExcluirTabelasPatrimonio(CShort(codEmp), codObr, numProc)
                End If

                ExcluirEntradaPorProcesso(codEmp, codObr, numProc)

                ExcluirParcProcPorProcesso(codEmp, codObr, numProc)

                Dim fEstoque As New Repositorio.FEstoque
                Dim gerEstoque As New GerEstoque
                Dim localInsEstoque As New Repositorio.LocalInsEstoque
                fEstoque = gerEstoque.ConsultarEstoquePorProcesso(codEmp, codObr, numProc)
                ' For each stock row, its LocalInsEstoque rows are deleted first and then the
                ' stock row itself.
                While Not fEstoque.DefaultView.EOF
                    localInsEstoque = gerEstoque.ConsultarLocalInsEstoquePorEstoque(fEstoque.GetInfoData)
                    While Not localInsEstoque.DefaultView.EOF
                        gerEstoque.ExcluirLocalInsEstoque(localInsEstoque.GetInfoData)
                        localInsEstoque.MoveNext()

                    End While

                    gerEstoque.ExcluirFEstoque(fEstoque.GetInfoData)
                    fEstoque.MoveNext()

                End While

                ExcluirProrrogacaoProcesso(CShort(codEmp), codObr, numProc)


                ExcluirVencimentosProcesso(CShort(codEmp), codObr, numProc, 0)

                ExcluirSequenciaParcelaProcesso(codEmp, codObr, numProc)

                ExcluirEstoqueTemp(codEmp, codObr, numProc)

                ExcluirItemProcesso(codEmp, codObr, numProc)

                ExcluirProcessoArquivoPgtoGerado(codEmp, codObr, numProc)

                ExcluirParcProcMedicaoPorProcesso(CShort(codEmp), codObr, numProc)

                ExcluirDadosProcParam(codEmp, codObr, numProc)

                ' The process data row is deleted after the tables above, its parameters just
                ' before it.
                ExcluirDadosProcesso(codEmp, codObr, numProc)

                If (excluirContasPagas) Then
                    ExcluirContasPagasProcesso(codEmp, codObr, numProc)
                End If


            Next

            ' Reaching this line means no deletion threw for any selected process.
            Result.Sucesso = True

            Return Result

        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
