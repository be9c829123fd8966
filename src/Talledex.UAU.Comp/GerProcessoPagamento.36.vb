' Maintains the links between payment processes, their parcels and incoming invoices by building
' SQL text and running it through recordset classes. It removes zero-quantity process links,
' reports whether a process still has parcels open for maintenance, and lists processes reached
' through a purchase requisition freight order. Linking an invoice writes the invoice data into
' the parcel, paid-accounts and fiscal summary tables for each chosen parcel, inserts a link row,
' refreshes that parcel's provisioning, and finally updates the invoice's link percentages. Two
' validations compare an invoice total with the processes linked to it and report a failed check
' through a ResultadoExecucao rather than an exception. Every obra value embedded directly in SQL
' here has its single quotes doubled.
Imports System.Text
Imports Talledex.UAU.Repositorio

Partial Public Class GerProcessoPagamento

#Region "Métodos Públicos"

    ''' <summary>
    ''' Deletes ProcVinc rows whose ItemProcSI item has zero quantity and whose input, looked up in
    ''' Insumos for the same company and site, has G1G2_ins = 1. The link and the item must match on
    ''' all ten key columns, so a link whose item is missing is never deleted.
    ''' </summary>
    Public Sub ExcluirProcVincQtdeZero(empresa As Short, obra As String)
        Dim sql As New StringBuilder
        Dim bd As New UAU.DAL.SqlClientEntity
        Try
            ' In this DELETE ... FROM ... JOIN form only ProcVinc rows are removed, and ItemProcSI
            ' and Insumos act only as filters. The quantity is compared after casting to
            ' NUMERIC(18,6), so a value smaller than half a millionth rounds to zero and its link
            ' is deleted too.
            sql.AppendLine(String.Format("   DELETE FROM ProcVinc
                                FROM ProcVinc
                                INNER JOIN ItemProcSi 
                                    ON ProcVinc.Empresa_PrVinc = ItemProcSI.Empresa_itsi 
                                    AND ProcVinc.Obra_PrVinc = ItemProcSI.Obra_itsi 
                                    AND ProcVinc.NumProc_PrVinc = ItemProcSI.NumProc_itsi 
                                    AND ProcVinc.InsumoProc_PrVinc = ItemProcSI.InsumoProc_itsi 
                                    AND ProcVinc.Item_PrVinc = ItemProcSI.Item_itsi 
                                    AND ProcVinc.Prod_PrVinc = ItemProcSI.Prod_itsi 
                                    AND ProcVinc.Contrato_PrVinc = ItemProcSI.Contrato_itsi 
                                    AND ProcVinc.Comp_PrVinc = ItemProcSI.Comp_itsi 
                                    AND ProcVinc.InsumoPL_PrVinc = ItemProcSI.InsumoPL_itsi 
                                    AND ProcVinc.PLMes_PrVinc = ItemProcSI.PLMes_itsi
                                INNER JOIN Insumos 
                                    ON Insumos.Empresa_ins = ItemProcSI.Empresa_itsi 
                                    AND Insumos.Obra_ins = ItemProcSI.Obra_itsi 
                                    AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi
                                WHERE Empresa_itsi = {0}
                                    AND Obra_itsi = '{1}'
                                    AND CAST(Qtde_itsi AS NUMERIC(18,6)) = 0
                                    AND G1G2_ins = 1 ", empresa, Replace(obra, "'", "''")))
            bd.ExecuteSql(sql.ToString)
        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack trace,
            ' so callers see the database error unchanged.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Retorna True se existir parcelas do processo para manutenção
    ''' Parcelas válidas: novas e pendentes de aprovação
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="processo"></param>
    ''' <returns></returns>
    Public Function ExistemParcelasParaManutencao(empresa As Integer, obra As String, processo As Integer) As Boolean
        Dim rs As New Parc_Proc
        Dim sql As New StringBuilder
        Try
            ' The outer query and the subquery are both pinned to the same process, so NOT IN
            ' removes either every row or none. If process 10 has parcels with statuses 1 and 0,
            ' the subquery returns 10 and no rows come back. If the statuses are 1 and 3, both
            ' parcels come back.
            sql.Append(String.Format("SELECT Num_Proc, NumParc_Proc from Parc_Proc
                                 WHERE Empresa_proc = {0}
                                    AND Obra_Proc = '{1}'
                                    AND Num_Proc = {2}
                                    AND Num_Proc NOT IN (SELECT Num_Proc from Parc_Proc
                                                            WHERE Empresa_proc = {3}
                                                              AND Obra_Proc = '{4}'
                                                              AND Num_Proc = {5}
                                                              AND StatusParc_proc  IN (0,2))", New Object() {empresa, Replace(obra, "'", "''"), processo, empresa, Replace(obra, "'", "''"), processo}))
            rs.loadDefaultView(sql.ToString)
            ' Zero rows means the process has a parcel with status 0 or 2, so the answer is True,
            ' and any returned row means False.
            Return If(rs.RowCount > 0, False, True)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>Consulta os processos por pedido de frete de requisição de compra.</summary>
    ''' <param name="empresa">O código da empresa.</param>
    ''' <param name="obra">O código da obra.</param>
    ''' <param name="pedidoFreteReq">O número do pedido de frete da requisição de compra.</param>
    ''' <returns>Retorna os dados dos processos.</returns>
    Public Function ConsultarProcessosPorNumeroPedidoFreteRequisicaoCompra(empresa As Integer, obra As String, pedidoFreteReq As Integer) As Dados_Proc
        Try
            Dim rsProcessos As New Dados_Proc
            Dim sql As New StringBuilder

            ' Temporary quotation items reach the requisition through its freight order number and
            ' reach process data through the quotation number. Only quotations above zero and
            ' items at stage 5 qualify. Composicoes is a LEFT JOIN, so a service with no
            ' composition still yields a row with a null Descr_comp, while an item without
            ' company, site or process data is dropped.
            sql.Append(String.Format("SELECT vdp.Empresa_dproc, 
                                    vdp.Obra_dproc,vdp.NumProc_dproc, 
                                    vdp.NumCot_dproc, 
                                    vdp.NumOc_dproc,icst.Serv_ServTemp, 
                                    c.Descr_comp, 
                                    e.Desc_emp, 
                                    o.descr_obr
                               FROM ItensCotServ_temp AS icst
                         INNER JOIN RequisicaoCompra AS rc
                                 ON rc.NumPedFrete_ReqComp = icst.NumPedido_ServTemp
                                AND rc.Empresa_ReqComp = icst.Empresa_ServTemp
                                AND rc.Obra_ReqComp = icst.Obra_ServTemp
                         INNER JOIN vwDadosProc AS vdp
                                 ON icst.Empresa_ServTemp = vdp.Empresa_dproc
                                AND icst.Obra_ServTemp = vdp.Obra_dproc
                                AND icst.Cotacao_ServTemp = vdp.NumCot_dproc
                         INNER JOIN Empresas AS e
                                 ON icst.Empresa_ServTemp = e.Codigo_emp
                         INNER JOIN Obras AS o
                                 ON icst.Empresa_ServTemp = o.Empresa_obr
                                AND icst.Obra_ServTemp = o.cod_obr        
                          LEFT JOIN Composicoes AS c
                                 ON c.Cod_comp = icst.Serv_ServTemp        
                              WHERE icst.NumPedido_ServTemp = {0}
                                AND icst.Empresa_ServTemp = {1}
                                AND icst.Obra_ServTemp = '{2}'
                                AND icst.Cotacao_ServTemp > 0
                                AND icst.Estagio_ServTemp = 5", pedidoFreteReq, empresa, Replace(obra, "'", "''")))

            ' The recordset is returned as loaded, including when nothing matches, so callers must
            ' check for an empty result themselves.
            rsProcessos.loadDefaultView(sql.ToString)

            Return rsProcessos
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Vincular a nota fiscal informada no form Nota à parcela do processo informado.
    ''' Template Method
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da empresa cadastrada.</param>
    ''' <param name="obra">Código da obra que está registrado o processo.</param>
    ''' <param name="numeroProcesso">Número do processo que a nota será vinculada.</param>
    ''' <param name="parcela">Parcela do processo que a nota será vinculada.</param>
    ''' <param name="numNota">Numeração da nota que será vinculada.</param>
    ''' <param name="numNotaAux">Númeração auxiliar da nota que será vinculada.</param>
    ''' <param name="valorNota">Valor total da nota que será vinculada.</param>
    ''' <param name="dataCadastro">Data do documento fiscal.</param>
    Public Sub VincularNotaFiscalEntradaAoProcesso(codigoEmpresa As Integer, obra As String,
                                                   numeroProcesso As Integer, parcela As Nullable(Of Integer), numNota As String,
                                                   numNotaAux As String, valorNota As Double, dataCadastro As Date)

        Dim rsParc_Proc As New Parc_Proc
        Dim rsProc As New Dados_Proc
        Dim rsNotProc As New Notfisc_ProcInfo
        Dim sql As String = String.Empty

        Try
            ' If the process key is not found, the method ends without writing anything.
            rsProc = ConsultarDadosProcessoPorChave(codigoEmpresa, obra, numeroProcesso)
            If Not rsProc.DefaultView.EOF Then
                ' Document type 13 only stamps the invoice number on the process's CaixaObra row.
                ' No parcel, payment or fiscal table is touched, no link row is inserted and no
                ' percentage is recalculated.
                If rsProc.TipoDoc_Proc = 13 Then
                    Dim rsCaixaObra As New CaixaObra
                    ' Integer.Parse throws a FormatException for a non-numeric numNota, and that
                    ' exception reaches the caller through the rethrow below.
                    sql = "UPDATE CaixaObra SET NumNfe_cx = " & Integer.Parse(numNota) & " WHERE Empresa_cx = " & codigoEmpresa & " AND CodObr_Cx = '" & Replace(obra, "'", "''") & "'AND NumProc_Cx = " & numeroProcesso

                    rsCaixaObra.ExecuteSql(sql.ToString)
                Else
                    ' With a parcel number, only that parcel is linked. With Nothing, every parcel
                    ' that ConsultarParcelasPorProcesso returns for the process gets the same
                    ' invoice.
                    If Not IsNothing(parcela) Then
                        rsParc_Proc = ConsultarParcProcPorChave(codigoEmpresa, obra, numeroProcesso, parcela.Value)
                    Else
                        rsParc_Proc = ConsultarParcelasPorProcesso(codigoEmpresa, obra, numeroProcesso, False)
                    End If
                    While Not rsParc_Proc.DefaultView.EOF
                        ' Str always uses a period as the decimal separator whatever the current
                        ' culture, so 1234.5 becomes " 1234.5" and stays a valid SQL literal. The
                        ' date is written month first, and the auxiliary invoice number, not
                        ' numNota, is the document stored on the parcel.
                        sql = "UPDATE Parc_Proc SET " &
                                 "VlDocFisc_Proc = " & Str(valorNota) & ", " &
                                 "DocFiscal_Proc = '" & Replace(numNotaAux, "'", "''") & "', " &
                                 "DtDocFisc_Proc = '" & Format(dataCadastro, "MM/dd/yyyy") & "' " &
                              " WHERE Empresa_Proc = " & codigoEmpresa & " AND Obra_Proc = '" & Replace(obra, "'", "''") &
                              "' AND Num_Proc = " & numeroProcesso & " AND NumParc_Proc = " & rsParc_Proc.DefaultView.Fields("NumParc_Proc").Value
                        rsProc.ExecuteSql(sql)

                        ' ContasPagas receives the invoice value in DocFiscal_Pag and the
                        ' auxiliary number in NumFiscal_Pag, keyed by the same parcel number as
                        ' the Parc_Proc update.
                        sql = "UPDATE ContasPagas  SET " &
                                 "DocFiscal_Pag = " & Str(valorNota) & ", " &
                                 "DtDocFisc_Pag = '" & Format(dataCadastro, "MM/dd/yyyy") & "', " &
                                 "NumFiscal_Pag = '" & Replace(numNotaAux, "'", "''") & "' " &
                              "WHERE Empresa_Pag = " & codigoEmpresa &
                                 " AND ObraProc_Pag = '" & Replace(obra, "'", "''") & "'" &
                                 " AND NumProc_Pag = " & numeroProcesso &
                                 " AND NumParc_Pag = " & rsParc_Proc.DefaultView.Fields("NumParc_Proc").Value
                        rsProc.ExecuteSql(sql)


                        ' ResumoFiscal gets the same three values, matched through its origin site
                        ' column ObraOrig_Ref and the current parcel.
                        sql = "UPDATE ResumoFiscal  SET " &
                                 "DocFiscal_Ref = " & Str(valorNota) & ", " &
                                 "DtDocFisc_Ref = '" & Format(dataCadastro, "MM/dd/yyyy") & "', " &
                                 "NumFiscal_Ref = '" & Replace(numNotaAux, "'", "''") & "' " &
                              "WHERE Empresa_Ref = " & codigoEmpresa &
                                 " AND ObraOrig_Ref = '" & Replace(obra, "'", "''") & "'" &
                                 " AND NumProc_Ref = " & numeroProcesso &
                                 " AND NumParc_Ref = " & rsParc_Proc.DefaultView.Fields("NumParc_Proc").Value
                        rsProc.ExecuteSql(sql)

                        ' The link row stores the parsed numeric invoice number and starts with
                        ' PorcentParcela_proc at 0.
                        sql = "INSERT INTO Notfisc_Proc"

                        sql = sql & "(Empresa_proc, Obra_proc, Num_proc, NumParc_proc, NumNfe_Proc, PorcentParcela_proc)"
                        sql = sql & " VALUES(" & codigoEmpresa & ","
                        sql = sql & " '" & Replace(obra, "'", "''") & "',"
                        sql = sql & " " & numeroProcesso & ","
                        sql = sql & " " & rsParc_Proc.DefaultView.Fields("NumParc_Proc").Value & ","
                        sql = sql & " " & Integer.Parse(numNota) & ", 0)"

                        rsProc.ExecuteSql(sql)

                        ' Provisioning is refreshed once per parcel, after that parcel's three
                        ' updates and its link insert have run.
                        AtualizarProvisionamentoParcela(codigoEmpresa, obra, numeroProcesso, CInt(rsParc_Proc.DefaultView.Fields("NumParc_Proc").Value))

                        ' Advancing here is what ends the loop, because without it the same parcel
                        ' would be rewritten indefinitely.
                        rsParc_Proc.MoveNext()
                    End While
                    ' This runs once per call, after all link rows are inserted. It also runs when
                    ' no parcel was found and the loop did nothing.
                    AtualizarPorcentagemNotFiscProc(codigoEmpresa, Integer.Parse(numNota))
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Checks three sources in a fixed order and returns True at the first non-empty value. These
    ''' are DocFiscal_Proc on any parcel, then DocFiscal_Pag on any paid account of the process,
    ''' then ChaveNFe_ProcPar in the process parameters.
    ''' </summary>
    Public Function PossuiChaveNFeOuDocFiscalParaProcesso(empresa As Short, obra As String, processo As Integer) As Boolean
        Dim rsParc_Proc As New Parc_Proc
        Dim rsContasPagas As New ContasPagas
        Dim rsDadosProcParam As New DadosProcParam

        Try
            rsParc_Proc = ConsultarParcelasPorProcesso(empresa, obra, processo, False)

            While Not rsParc_Proc.DefaultView.EOF
                ' Appending an empty string makes a Nothing or DBNull column compare as empty, so
                ' missing values count as absent.
                If rsParc_Proc.GetColumn("DocFiscal_Proc") & "" <> "" Then
                    Return True
                End If
                rsParc_Proc.MoveNext()
            End While

            'Contas pagas
            rsContasPagas = ConsultarContasPagasProcessosPagamento(empresa, obra, CStr(processo))

            ' The paid accounts are looked up with the process number converted to text, hence the
            ' CStr in the call above.
            While Not rsContasPagas.DefaultView.EOF
                If rsContasPagas.GetColumn("DocFiscal_Pag") & "" <> "" Then
                    Return True
                End If
                rsContasPagas.MoveNext()
            End While

            'dados_ProcParam
            rsDadosProcParam = ConsultarDadosProcParamPorChave(empresa, obra, processo)

            ' Only the current row of the parameter recordset is inspected, and an empty recordset
            ' is skipped, so the method falls through to False.
            If rsDadosProcParam.RowCount <> 0 Then
                If rsDadosProcParam.GetColumn("ChaveNFe_ProcPar") & "" <> "" Then
                    Return True
                End If
            End If

            Return False

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns success unless the lock setting is on and the query finds invoices whose total is
    ''' below that of their linked processes. The optional numParcela defaults to 0 and is passed
    ''' straight to that query, with 0 as the other extra argument.
    ''' </summary>
    Public Function ValidarTotalProcessoComTotalNotaFiscal(empresa As Short, obra As String, processo As Integer, numNF As Integer, Optional numParcela As Integer = 0) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            resultado.Sucesso = True

            ' When ConsultarBloqueioVinculoProcessoNF returns False, no comparison runs and the
            ' result stays successful with no messages.
            If ConsultarBloqueioVinculoProcessoNF() Then

                Dim resultadoNotaFiscal As UAUADODB.Recordset = ConsultarNotaFiscalEntradaTotalMenorQueProcessos(empresa, obra, processo, numNF, 0, numParcela)

                ' Each offending invoice adds a block to the result. The block has two explanation
                ' lines, the invoice's auxiliary number, and the invoice total and the process
                ' total, both formatted to two decimals. A blank line follows, then company, site
                ' and process list lines for each linked-process row.
                If resultadoNotaFiscal.RecordCount <> 0 Then
                    While Not resultadoNotaFiscal.EOF
                        resultado.AddMensagem("O total da nota fiscal não pode ser menor que o total do(s) processo(s) vinculado(s).")
                        resultado.AddMensagem("Para prosseguir com a confirmação das parcelas, devem ser ajustados os valores dos processos ou da nota fiscal.")
                        resultado.AddMensagem(String.Format("Nota fiscal: {0} ", resultadoNotaFiscal.Fields("NumNfAux_nfe").Value))
                        resultado.AddMensagem(String.Format("Total da nota: {0} ", FormatNumber(CDec(resultadoNotaFiscal.Fields("ValorTotNota_nfe").Value), 2)))
                        resultado.AddMensagem(String.Format("Total do(s) processo(s): {0} ", FormatNumber(CDec(resultadoNotaFiscal.Fields("TotalParcelas").Value), 2)))
                        resultado.AddMensagem(" ")
                        Dim resultadoProcessos As UAUADODB.Recordset = ConsultarProcessosVinculadosNotaFiscalEntrada(empresa, CInt(resultadoNotaFiscal.Fields("Num_nfe").Value), 0)
                        While Not resultadoProcessos.EOF
                            ' The company description comes from the invoice row, so it repeats
                            ' unchanged on every linked-process line.
                            resultado.AddMensagem("Empresa: " & empresa & " - " & resultadoNotaFiscal.Fields("Desc_emp").Value)
                            resultado.AddMensagem("Obra: " & resultadoProcessos.Fields("cod_obr").Value & " - " & resultadoProcessos.Fields("descr_obr").Value)
                            resultado.AddMensagem("Processo(s): " & resultadoProcessos.Fields("Processos").Value)
                            resultado.AddMensagem(" ")
                            resultadoProcessos.MoveNext()
                        End While
                        resultadoNotaFiscal.MoveNext()
                    End While
                    ' Failure is set once, after all invoices are listed, so a single offending
                    ' invoice is enough to block the operation.
                    resultado.Sucesso = False
                End If
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same check and message layout as ValidarTotalProcessoComTotalNotaFiscal, with three
    ''' differences. Here processoAcomp fills both the process argument and the extra argument where
    ''' that method passes 0, and the parcel is always 0. The wording also refers to processes that
    ''' were already linked.
    ''' </summary>
    Public Function ValidarTotalProcessoComTotalNotaFiscalAcompEntreg(empresa As Short, obra As String, processoAcomp As Integer, numNF As Integer) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            resultado.Sucesso = True

            If ConsultarBloqueioVinculoProcessoNF() Then

                Dim resultadoNotaFiscal As UAUADODB.Recordset = ConsultarNotaFiscalEntradaTotalMenorQueProcessos(empresa, obra, processoAcomp, numNF, processoAcomp, 0)

                If resultadoNotaFiscal.RecordCount <> 0 Then
                    While Not resultadoNotaFiscal.EOF
                        resultado.AddMensagem("O total da nota fiscal não pode ser menor que o total do(s) processo(s) que já estava(m) vinculado(s).")
                        resultado.AddMensagem("Para prosseguir com a alteração, deve ser ajustado o(s) valor(es) do(s) processo(s) ou da nota fiscal.")
                        resultado.AddMensagem(String.Format("Nota fiscal: {0} ", resultadoNotaFiscal.Fields("NumNfAux_nfe").Value))
                        resultado.AddMensagem(String.Format("Total da nota: {0} ", FormatNumber(CDec(resultadoNotaFiscal.Fields("ValorTotNota_nfe").Value), 2)))
                        resultado.AddMensagem(String.Format("Total do(s) processo(s): {0} ", FormatNumber(CDec(resultadoNotaFiscal.Fields("TotalParcelas").Value), 2)))
                        resultado.AddMensagem(" ")
                        ' processoAcomp is passed as the third argument of the linked-process
                        ' query, where the other validation passes 0.
                        Dim resultadoProcessos As UAUADODB.Recordset = ConsultarProcessosVinculadosNotaFiscalEntrada(empresa, CInt(resultadoNotaFiscal.Fields("Num_nfe").Value), processoAcomp)
                        While Not resultadoProcessos.EOF
                            resultado.AddMensagem("Empresa: " & empresa & " - " & resultadoNotaFiscal.Fields("Desc_emp").Value)
                            resultado.AddMensagem("Obra: " & resultadoProcessos.Fields("cod_obr").Value & " - " & resultadoProcessos.Fields("descr_obr").Value)
                            resultado.AddMensagem("Processo(s): " & resultadoProcessos.Fields("Processos").Value)
                            resultado.AddMensagem(" ")
                            resultadoProcessos.MoveNext()
                        End While
                        resultadoNotaFiscal.MoveNext()
                    End While
                    ' As above, one offending invoice makes the whole check fail after every block
                    ' has been added.
                    resultado.Sucesso = False
                End If
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
