' Saves the child records of a payment process whose header already exists, and reads and deletes
' its installments. Each Gravar method that takes a ProcessoPagamento first looks up the header by
' company, site and process number. It then writes only the entries still unnumbered, stamping
' them with the process number, and at the end sets Sucesso to whether Mensagem is blank. The
' single-record save methods look the key up and call Alter when a row exists or Insert otherwise.
' The query methods build SQL text with single quotes in the site code doubled, and every Catch
' rethrows the exception unchanged.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio
Imports System.Linq
Imports UAUADODB
''' <summary>
'''         Gerencia todos os métodos para o  procesosso de Pagamento do Sistema
''' </summary>
''' <remarks></remarks>
Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' Only advances with Num_AdCont = 0 are numbered and saved. For their contract, when
    ''' ContratoPl rows exist, every AdContSi entry on any process item with the same contract
    ''' number gets the process and advance numbers and is saved. With processoIntegracao set, each
    ''' such entry's Preco_AdSi is also added to the approved value of its matching ContratoPl row.
    ''' </summary>
    Public Function GravarAdiantamentos(processo As ProcessoPagamento, processoIntegracao As Boolean) As ResultadoExecucao
        Dim result = New ResultadoExecucao
        Dim gc As New GerContratos
        Dim pl As New ContratoPl
        Dim contratoPl As New ContratoPl
        Dim ContSi As New ItensContSi
        Dim infoContratoPl As ContratoPlInfo
        Dim exists As Boolean = False
        Try
            result.Sucesso = True
            ' Without the header nothing is written, and the message set in the Else branch makes
            ' the result fail.
            If ConsultarDadosProcPorChave(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc, processo.Dados_proc.Num_Proc).RowCount > 0 Then
                For Each adiantamento As AdiantamentoContratoInfo In processo.listaAdiantamento
                    ' Zero marks a new advance; numbered ones skip the whole iteration, so their
                    ' AdContSi entries are neither re-saved nor added again to the approved value.
                    If adiantamento.Num_AdCont = 0 Then
                        adiantamento.NumProc_AdCont = processo.Dados_proc.Num_Proc
                        ' The number is fetched per company and contract before saving, because it
                        ' is copied into each matching entry as NumAd_AdSi below.
                        adiantamento.Num_AdCont = gc.RetornaProxNumAdiant(adiantamento.Empresa_AdCont, adiantamento.Contrato_AdCont)
                        gc.GravarAdiantamento(adiantamento)
                    Else
                        Continue For
                    End If

                    If gc.ConsultarContratoPl(adiantamento.Empresa_AdCont, adiantamento.Contrato_AdCont).RowCount > 0 Then
                        ' Evaluated once per advance and reused for all of its entries; it decides
                        ' below whether the item column is kept.
                        exists = gc.ConsultarVinculoContratoPorItemAoPlanejamentoPorContrato(adiantamento.Empresa_AdCont, adiantamento.Obra_AdCont, adiantamento.Contrato_AdCont).RowCount > 0

                        For Each itemPL As ItensProcessoPagamento In processo.ListaItensProcesso
                            For Each ConInfo As AdContSiInfo In itemPL.ListaAdContSi()
                                ' Entries for other contracts are left for the iteration of the
                                ' advance that owns them.
                                If ConInfo.NumContrato_AdSi = adiantamento.Contrato_AdCont Then
                                    ConInfo.NumProc_AdSi = processo.Dados_proc.Num_Proc
                                    ConInfo.NumAd_AdSi = adiantamento.Num_AdCont
                                    If exists = False Then
                                        ' When the contract has no item-level link to the
                                        ' planning, ItemCont_AdSi is stored as null rather than
                                        ' with the value the entry carried.
                                        ConInfo.SetColumnNull(ConInfo.ColumnNames.ItemCont_AdSi)
                                    End If
                                    gc.GravarAdContSi(ConInfo)

                                    If processoIntegracao Then
                                        ' The row is found by the full eight-field key taken from
                                        ' the entry, so an entry with no exact match changes
                                        ' nothing.
                                        contratoPl = gc.ConsultarContratoPlPorChave(ConInfo.Empresa_AdSi, ConInfo.Obra_AdSi, ConInfo.NumContrato_AdSi, ConInfo.Prod_AdSi, ConInfo.Contrato_AdSi, ConInfo.Item_AdSi, ConInfo.Comp_AdSi, ConInfo.InsumoPL_AdSi)
                                        If contratoPl.RowCount > 0 Then
                                            infoContratoPl = New ContratoPlInfo
                                            infoContratoPl = CType(contratoPl, _ContratoPl).GetInfoData
                                            ' The price accumulates onto the stored value, e.g.
                                            ' ValorAprov_ContPl 1000 with Preco_AdSi 250 is saved
                                            ' as 1250; running this twice for one entry would add
                                            ' it twice.
                                            infoContratoPl.ValorAprov_ContPl += ConInfo.Preco_AdSi
                                            CType(contratoPl, _ContratoPl).Alter(infoContratoPl)
                                        End If
                                    End If

                                End If
                            Next
                        Next
                    End If

                Next
            Else
                result.Mensagem = String.Format("O processo {0} Não foi encontrado!", processo.Dados_proc.Num_Proc.ToString)
            End If
            ' This overrides the True set at the start: a blank Mensagem gives True, the not-found
            ' message gives False.
            result.Sucesso = (result.Mensagem.Trim = "")
            Return result
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace; no partial
            ' writes done earlier in the loop are undone here.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Saves every element in list order, with no header check and no filtering on Num_Proc. The
    ''' result is returned as constructed, without Sucesso or Mensagem being set.
    ''' </summary>
    Public Function GravarParcProcMedicao(listaParc As List(Of ParcProcMedicaoInfo)) As ResultadoExecucao
        Dim result = New ResultadoExecucao
        Dim gMed As New GerMedicao()

        Try
            For Each Bm As ParcProcMedicaoInfo In listaParc
                gMed.GravarParcProcMedicao(Bm)
            Next
            Return result
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Unlike the list overload, this one checks the header and saves only installments whose
    ''' Num_Proc is 0, first giving them the process number.
    ''' </summary>
    Public Function GravarParcProcMedicao(processo As ProcessoPagamento) As ResultadoExecucao
        Dim result = New ResultadoExecucao
        Dim gMed As New GerMedicao
        Try
            result.Sucesso = True
            If ConsultarDadosProcPorChave(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc, processo.Dados_proc.Num_Proc).RowCount > 0 Then
                For Each parc As ParcProcMedicaoInfo In processo.ListaParcProcMedicao
                    ' Entries that already carry a process number are treated as saved and are
                    ' skipped.
                    If parc.Num_Proc = 0 Then
                        parc.Num_Proc = processo.Dados_proc.Num_Proc

                        gMed.GravarParcProcMedicao(parc)
                    Else
                        Continue For
                    End If
                Next
            Else
                result.Mensagem = String.Format("O processo {0} Não foi encontrado!", processo.Dados_proc.Num_Proc.ToString)
            End If
            result.Sucesso = (result.Mensagem.Trim = "")
            Return result
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' History entries with Codigo_Hpro = 0 get the process number and a code from the control
    ''' counter, then are saved; entries that already have a code are skipped.
    ''' </summary>
    Public Function GravarHistoricoProcesso(processo As ProcessoPagamento) As ResultadoExecucao
        Dim result = New ResultadoExecucao
        Dim gEst As New GerEstoque()
        Try
            result.Sucesso = True
            If ConsultarDadosProcPorChave(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc, processo.Dados_proc.Num_Proc).RowCount > 0 Then
                Dim gerNumControl As New GerNumControl
                For Each histProc As HistoricoProcessoInfo In processo.listaHistoricoProc
                    If histProc.Codigo_Hpro = 0 Then
                        histProc.NumProc_Hpro = processo.Dados_proc.Num_Proc
                        ' The counter key is per site and company, e.g. site "OB01" uses
                        ' "HISTPROC-OB01". A new code is drawn for each entry, and CInt converts
                        ' the returned value.
                        histProc.Codigo_Hpro = CInt(gerNumControl.GeraNumControl("HISTPROC-" + processo.Dados_proc.Obra_Proc, processo.Dados_proc.Empresa_proc))
                        gEst.GravarHistoricoProcesso(histProc)
                    Else
                        Continue For
                    End If
                Next
            Else
                result.Mensagem = String.Format("O processo {0} Não foi encontrado!", processo.Dados_proc.Num_Proc.ToString)
            End If
            result.Sucesso = (result.Mensagem.Trim = "")
            Return result
        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Loads the installments of one process by company, site and number; when the flag is True,
    ''' only installments with StatusParc_proc 0 or 1 are returned.
    ''' </summary>
    Public Function ConsultarParcelasPorProcesso(codEmpresa As Int32, codObra As String, numProcesso As Integer, blnNaoConsultarParcelasPagasEmitidas As Boolean) As Parc_Proc
        Try

            Dim consulta As New Parc_Proc
            With consulta
                .Where.Empresa_proc.Value = codEmpresa
                .Where.Obra_Proc.Value = codObra
                .Where.Num_Proc.Value = numProcesso
                If blnNaoConsultarParcelasPagasEmitidas Then
                    .Where.StatusParc_proc.Operator = WhereParameter.Operand.In
                    ' With the In operator the value is a comma-separated list, so both statuses
                    ' are accepted.
                    .Where.StatusParc_proc.Value = "0,1"
                End If

                ' "AND" joins all the Where conditions set above into one filter.
                .Query.Load("AND")
            End With
            Return consulta

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the dates found for a process from Parc_Proc (DtPagParc_Proc) and from ContasPagas
    ''' (DataEmissao_Pag), both under the column name DataProc. UNION drops repeated dates, so a
    ''' date present in both tables comes back once.
    ''' </summary>
    Public Function ConsultarDataPagamentoDoProcesso(empresa As Integer, obra As String, numProcesso As Integer, numParcela As Integer) As UAUADODB.Recordset
        Try
            Dim sql As String
            Dim p As New Parc_Proc

            ' Doubling single quotes keeps a site code such as O'B inside the literal as 'O''B'.
            sql = String.Format(" Select DtPagParc_Proc As DataProc
                   FROM Parc_Proc
                   WHERE Empresa_proc = {0}
                   And Obra_proc = '{1}'
                   And Num_proc = {2} ", empresa, Replace(obra, "'", "''"), numProcesso)
            ' A parcel number of zero or less means all parcels; the filter has to go on each
            ' SELECT because each WHERE applies only to its own half of the UNION.
            If numParcela > 0 Then sql += String.Format(" AND NumParc_proc = {0}", numParcela)

            sql += " UNION "

            sql += String.Format(" SELECT DataEmissao_Pag AS DataProc 
                       FROM ContasPagas
                       WHERE Empresa_pag = {0}
                       AND ObraProc_pag = '{1}'
                       AND NumProc_pag = {2} ", empresa, Replace(obra, "'", "''"), numProcesso)
            If numParcela > 0 Then sql += String.Format(" AND NumParc_pag = {0}", numParcela)

            p.loadDefaultView(sql.ToString())

            Return p.DefaultView
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' processo is a comma-separated list of process numbers. The result keeps installments with
    ''' StatusParc_proc 0 whose Conf_Proc does not contain V, mapped to Parc_ProcInfo objects.
    ''' </summary>
    Public Function ConsultarParcelasAPagarSemV(empresa As Integer, obra As String, processo As String) As List(Of Parc_ProcInfo)
        Try
            Dim listaParcelas As New List(Of Parc_ProcInfo)
            Dim sql As New Text.StringBuilder

            Using infoParcProc As New Parc_Proc
                sql.Append("SELECT * FROM Parc_Proc ")
                ' The number list is rebuilt from parsed integers before being placed inside IN
                ' (...).
                sql.Append(String.Format(" WHERE (Empresa_proc = {0} And Obra_Proc = '{1}' AND Num_Proc IN ({2})) ", empresa, Replace(obra, "'", "''"), MontarListaNumerosProcesso(processo)))
                sql.Append(" AND (StatusParc_proc = 0 AND Conf_Proc NOT LIKE '%V%') ")

                infoParcProc.loadDefaultView(sql.ToString())

                listaParcelas = MontarListaParcelas(infoParcProc.GetDataSet.Tables(0))

            End Using

            Return listaParcelas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Splits on commas, trims each piece and parses it as an invariant-culture integer, then joins
    ''' the numbers back, e.g. " 12, 007" becomes "12,7". An empty input, an empty piece or a
    ''' non-number makes Integer.Parse throw FormatException, and a value outside Int32 throws
    ''' OverflowException.
    ''' </summary>
    Private Function MontarListaNumerosProcesso(processo As String) As String
        Dim numeros = processo.Split(","c).Select(Function(n) Integer.Parse(n.Trim(), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture))
        Return String.Join(",", numeros)
    End Function

    ''' <summary>
    ''' Copies seven named columns of each row into a new Parc_ProcInfo; any other column returned
    ''' by SELECT * is dropped.
    ''' </summary>
    Private Function MontarListaParcelas(dt As DataTable) As List(Of Parc_ProcInfo)
        Try

            Dim query = From item In dt
                        Select New Parc_ProcInfo With {
                            .Empresa_proc = item("Empresa_Proc"),
                            .Obra_Proc = item("Obra_Proc"),
                            .Num_Proc = item("Num_Proc"),
                            .StatusParc_proc = item("StatusParc_proc"),
                            .Conf_Proc = item("Conf_Proc"),
                            .NumParc_Proc = item("NumParc_Proc"),
                            .ValorParc_Proc = item("ValorParc_Proc")
                    }

            Return query.ToList

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds the parent installments that a child installment is linked to through AcrescDesc_proc
    ''' (the ObraFilho, NumProcFilho and NumParcFilho columns), searching both Parc_Proc and
    ''' ContasPagas.
    ''' </summary>
    Public Function ConsultarParcelasPaiDescontoVinculado(empresa As Integer, obra As String, processo As Integer, parcela As Integer) As Parc_Proc
        Try
            Dim sql As String
            Dim p As New Parc_Proc

            ' UNION pairs columns by position, so rows from ContasPagas come back under Parc_Proc
            ' names, with DataEmissao_Pag as DtPagParc_Proc and ValorProc_Pag as ValorParc_Proc.
            ' Placeholders {4} to {7} repeat the first four values for the second half.
            sql = String.Format("SELECT Parc_Proc.Empresa_proc, Parc_Proc.Obra_Proc, Parc_Proc.Num_Proc, Parc_Proc.NumParc_Proc, Parc_Proc.DtPagParc_Proc, Parc_Proc.ValorParc_Proc 
                    FROM Parc_Proc
                    INNER JOIN AcrescDesc_proc
                    ON Empresa_proc = Empresa_acd
                    AND Obra_proc = Obra_acd
                    AND Num_proc = NumProc_acd
                    AND NumParc_proc = NumParc_acd
                    WHERE Empresa_acd = {0} AND ObraFilho_acd = '{1}' AND NumProcFilho_acd = {2} AND NumParcFilho_acd = {3}
                    UNION
                    SELECT cp.Empresa_pag, cp.ObraProc_Pag, cp.NumProc_Pag, cp.NumParc_Pag, cp.DataEmissao_Pag, cp.ValorProc_Pag
                    FROM ContasPagas AS cp
                    INNER JOIN AcrescDesc_proc
                    ON cp.Empresa_pag = Empresa_acd
                    AND cp.ObraProc_Pag = Obra_acd
                    AND cp.NumProc_Pag = NumProc_acd
                    AND cp.NumParc_Pag = NumParc_acd
                    WHERE Empresa_acd = {4} AND ObraFilho_acd = '{5}' AND NumProcFilho_acd = {6} AND NumParcFilho_acd = {7}", empresa, Replace(obra, "'", "''"), processo, parcela, empresa, Replace(obra, "'", "''"), processo, parcela)
            ' The rows are loaded into the object's default view, and the Parc_Proc object itself
            ' is returned to the caller.
            p.loadDefaultView(sql)

            Return p
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' The installment's bank-data rows are deleted before the installment itself, so none remain
    ''' keyed to a removed installment.
    ''' </summary>
    Public Sub ExcluirParcProc(infoParcProc As Parc_ProcInfo)
        Try
            Using infoPP As New Parc_Proc()
                DeletarDadosBancariosParcProc(infoParcProc.Empresa_proc, infoParcProc.Obra_Proc, infoParcProc.Num_Proc, infoParcProc.NumParc_Proc)
                CType(infoPP, _Parc_Proc).Delete(infoParcProc)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Marks the measurement installment with Status_proc 3 instead of deleting it; when the key is
    ''' not found, nothing is written.
    ''' </summary>
    Public Sub AtualizarParcProcMedicaoParaExcluida(infoParcProc As ParcProcMedicaoInfo)
        Try
            Dim p As New ParcProcMedicao
            p = ConsultarParcProcMedicaoPorChave(infoParcProc.Empresa_Proc, infoParcProc.Contrato_Proc, infoParcProc.CodMed_Proc, infoParcProc.Num_Proc, infoParcProc.NumParc_Proc)
            If p.RowCount <> 0 Then
                p.Status_proc = 3
                ' The loaded row, with only its status changed, is written back through its own
                ' GetInfoData.
                CType(p, _ParcProcMedicao).Alter(CType(p, _ParcProcMedicao).GetInfoData)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every bank-data row for one installment key; when no row matches, nothing is
    ''' deleted.
    ''' </summary>
    Private Sub DeletarDadosBancariosParcProc(empresa As Short, obra As String, numProc As Integer, numProcParc As Integer)
        Try
            Using infoDadosBanco As New DadosBancarioParcProc
                CType(infoDadosBanco, _DadosBancarioParcProc).ExecuteSql(
                    String.Format(
                    "
DELETE FROM DadosBancarioParcProc
WHERE  Empresa_dbp      = {0}
   AND Obra_dbp        ='{1}'
   AND NumProc_dbp     = {2} 
   AND NumParcProc_dbp = {3} ", empresa, Replace(obra, "'", "''"), numProc, numProcParc))
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Upsert on the four-part installment key. Any failure escapes as an exception, so a returned
    ''' result always has Sucesso True.
    ''' </summary>
    Public Function GravarParcProc(infoParcProc As Parc_ProcInfo) As ResultadoExecucao
        Try
            Dim infoPP As New Parc_Proc
            Dim resultado = New ResultadoExecucao With {.Sucesso = False}

            If ConsultarParcProcPorChave(infoParcProc.Empresa_proc, infoParcProc.Obra_Proc, infoParcProc.Num_Proc, infoParcProc.NumParc_Proc).RowCount > 0 Then
                CType(infoPP, _Parc_Proc).Alter(infoParcProc)
            Else
                CType(infoPP, _Parc_Proc).Insert(infoParcProc)
            End If

            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Upsert on a six-part key that includes Numero_acd and Modo_acd. The object returned by the
    ''' lookup performs the Alter or Insert.
    ''' </summary>
    Public Function GravarAcrescDescProc(infoAcDesc As AcrescDesc_ProcInfo) As ResultadoExecucao
        Try
            Dim infoAcDescProc As New AcrescDesc_Proc
            Dim infoAc As New AcrescDesc_ProcInfo
            Dim resultado = New ResultadoExecucao With {.Sucesso = False}
            infoAcDescProc = ConsultarAcrescDescProcPorChave(infoAcDesc.Empresa_acd, infoAcDesc.Obra_acd, infoAcDesc.NumProc_acd,
                                                             infoAcDesc.NumParc_acd, infoAcDesc.Numero_acd, infoAcDesc.Modo_acd)

            If infoAcDescProc.RowCount > 0 Then
                CType(infoAcDescProc, _AcrescDesc_Proc).Alter(infoAcDesc)
            Else
                CType(infoAcDescProc, _AcrescDesc_Proc).Insert(infoAcDesc)
            End If

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Saves the purchase order header through GerOrdemCompra, then its items, then one history
    ''' entry per installment. Each stage runs only if the previous returned Sucesso.
    ''' </summary>
    Public Function GravarOrdemCompra(processo As ProcessoPagamento) As ResultadoExecucao
        Dim result = New ResultadoExecucao
        Dim c As New GerOrdemCompra
        Try
            result.Sucesso = True
            If ConsultarDadosProcPorChave(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc, processo.Dados_proc.Num_Proc).RowCount > 0 Then

                ' Replaces the result built here, so the final Sucesso below depends only on
                ' whether the last returned Mensagem is blank.
                result = c.GravarOrdemCompra(processo.DadosOrdemCompra, processo.Dados_proc.Num_Proc, processo.numRequisicaoCompra)

                If result.Sucesso = True Then

                    For Each itens As ItensOrdemCompraInfo In processo.ListaItemOrdemCompra
                        ' The order number is read from DadosOrdemCompra after the header save,
                        ' and every item is tagged with it.
                        itens.NumeroOC_Ioc = processo.DadosOrdemCompra.NumeroOC_Ocp
                        ' Each call replaces result, so writing stops at the first item that fails
                        ' and the check below sees that outcome.
                        result = c.GravarItensOrdemcompara(itens)
                        If Not result.Sucesso Then Exit For
                    Next

                    If result.Sucesso = True Then
                        ' Each installment gets a history entry with the order number and the
                        ' process user, stopping at the first failure.
                        For Each item As Parc_ProcInfo In processo.ListaParcProc()
                            result = GerarHistoricoProcesso(item, processo.DadosOrdemCompra.NumeroOC_Ocp, processo.Dados_proc.User_Proc)
                            If Not result.Sucesso Then Exit For
                        Next item
                    End If

                End If
            Else
                result.Mensagem = String.Format("O processo {0} Não foi encontrado!", processo.Dados_proc.Num_Proc.ToString)
            End If
            result.Sucesso = (result.Mensagem.Trim = "")
            Return result
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Inserts the process's site cash record stamped with the process number, reloads it by Num_Cx
    ''' and, if found, inserts a CaixaProc row linking that record to the process.
    ''' </summary>
    Public Function GravarCaixaObra(processo As ProcessoPagamento) As ResultadoExecucao
        Dim result = New ResultadoExecucao
        Dim cx As New CaixaObra
        Dim cxProcInfo As New CaixaProcInfo
        Dim cxProc As New CaixaProc
        Try
            result.Sucesso = True
            If ConsultarDadosProcPorChave(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc, processo.Dados_proc.Num_Proc).RowCount > 0 Then

                processo.DadosCaixaObra.NumProc_Cx = processo.Dados_proc.Num_Proc
                CType(cx, _CaixaObra).Insert(processo.DadosCaixaObra)

                ' The reload uses the Num_Cx held in DadosCaixaObra after the insert.
                CType(cx, _CaixaObra).LoadByPrimaryKey(processo.DadosCaixaObra.Num_Cx)
                ' If the reload finds no row, the link row is not written, yet the result still
                ' succeeds, since Mensagem stays blank.
                If Not CType(cx, _CaixaObra).DefaultView.EOF Then

                    cxProcInfo.NumCx_CxProc = processo.DadosCaixaObra.Num_Cx
                    cxProcInfo.NumProc_CxProc = processo.DadosCaixaObra.NumProc_Cx
                    ' The link is written with Origem_CxProc 0 and carries the cash record's
                    ' Preco_Cx as ValorProc_CxProc.
                    cxProcInfo.Origem_CxProc = 0
                    cxProcInfo.ValorProc_CxProc = processo.DadosCaixaObra.Preco_Cx
                    CType(cxProc, _CaixaProc).Insert(cxProcInfo)

                End If
            Else
                result.Mensagem = String.Format("O processo {0} Não foi encontrado!", processo.Dados_proc.Num_Proc.ToString)
            End If
            result.Sucesso = (result.Mensagem.Trim = "")
            Return result
        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
