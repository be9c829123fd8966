' Removes the records tied to payment processes, one table per method, and reads the process data
' a removal needs. Each delete method builds a fresh repository object and fills its Where fields
' with company, obra and process number, plus parcel, type, contract or measurement where these
' are given. It then runs DeleteFromQuery, which joins every filter with AND;
' ExcluirProrrogacaoProcesso instead sends a hand-built DELETE through SqlClientEntity. No state
' is shared between methods, and only the list removal calls another method, once per item, so the
' order in which tables are cleared is left to the caller. Every Catch rethrows with Throw, which
' keeps the original exception and its stack trace.
Imports Talledex.UAU.Repositorio
Imports VB = Microsoft.VisualBasic
Imports Talledex.UAU.DAL
Imports System.Text

Partial Public Class GerProcessoPagamento 'Inicio da Classe

    ''' <summary>
    ''' Loads one row per process in listaProcessos for the given company and obra. Both joins are
    ''' inner joins, so a process is returned only if it has at least one HistoricoProcesso row and
    ''' a matching OrdemCompra row. The list string is handed whole to the IN operator on Num_Proc.
    ''' </summary>
    Public Function ConsultarDadosProcessosExclusao(empresa As Integer, obra As String, listaProcessos As String) As Dados_Proc
        Dim xDados_Proc As New Dados_Proc

        Try

            With xDados_Proc
                .Query.AddResultColumn("Empresa_proc")
                .Query.AddResultColumn("Obra_Proc")
                .Query.AddResultColumn("Num_Proc")
                .Query.AddResultColumn("CodForn_Proc")
                .Query.AddResultColumn("TipoDoc_Proc")
                .Query.AddResultColumn("IntExt_Proc")
                .Query.AddResultColumn("Contrato_Proc")
                .Query.AddResultColumn("CodMed_Proc")

                ' History rows are matched on company, obra and process number. A process with
                ' several history rows would appear several times without the GROUP BY below.
                .Joins.Add("HistoricoProcesso", DAL.JoinParameter.enumJoinType.INNERJOIN)
                .Joins("HistoricoProcesso").Empresa_proc.JoinColumn = "Empresa_Hpro"
                .Joins("HistoricoProcesso").Obra_Proc.JoinColumn = "Obra_Hpro"
                .Joins("HistoricoProcesso").Num_Proc.JoinColumn = "NumProc_Hpro"

                ' The purchase order is matched on company, obra and the process's
                ' OrdemCompra_Proc compared with NumeroOC_Ocp.
                .Joins.Add("OrdemCompra", DAL.JoinParameter.enumJoinType.INNERJOIN)
                .Joins("OrdemCompra").Empresa_proc.JoinColumn = "Empresa_Ocp"
                .Joins("OrdemCompra").Obra_Proc.JoinColumn = "Obra_Ocp"
                .Joins("OrdemCompra").OrdemCompra_Proc.JoinColumn = "NumeroOC_Ocp"

                .Where.Empresa_proc.Value = empresa
                .Where.Obra_Proc.Value = obra
                .Where.Num_Proc.Operator = WhereParameter.Operand.IN
                .Where.Num_Proc.Value = listaProcessos

                ' Grouping by exactly the eight selected columns collapses the duplicates the
                ' joins produce. For example, a process with three history rows yields one row
                ' instead of three.
                .Query.AddGroupBy("Empresa_proc")
                .Query.AddGroupBy("Obra_Proc")
                .Query.AddGroupBy("Num_Proc")
                .Query.AddGroupBy("CodForn_Proc")
                .Query.AddGroupBy("TipoDoc_Proc")
                .Query.AddGroupBy("IntExt_Proc")
                .Query.AddGroupBy("Contrato_Proc")
                .Query.AddGroupBy("CodMed_Proc")

                ' Load runs the select with the Where filters combined by AND. The loaded object
                ' is returned so the caller can read the columns listed above.
                .Query.Load("AND")

                ConsultarDadosProcessosExclusao = xDados_Proc
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes the ProcVinc links of every process in listaProcessosFrete for the company and obra,
    ''' using an IN filter on NumProc_PrVinc rather than a single process number.
    ''' </summary>
    Public Sub ExcluirProcessoTransporteVinculado(empresa As Integer, obra As String, listaProcessosFrete As String)
        Dim xProcVinc As New ProcVinc

        Try
            With xProcVinc
                .Where.Empresa_PrVinc.Value = empresa
                .Where.Obra_PrVinc.Value = obra
                .Where.NumProc_PrVinc.Operator = WhereParameter.Operand.IN
                .Where.NumProc_PrVinc.Value = listaProcessosFrete
                .Query.AddWhereParemeter(.Where.NumProc_PrVinc)
                .Query.DeleteFromQuery("AND")
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes all ItemProcSI rows of one process, matched by company, obra and process number.
    ''' </summary>
    Public Sub ExcluirSiProcesso(empresa As Integer, obra As String, numProcesso As Integer)
        Dim xItemProcSi As New ItemProcSI

        Try
            With xItemProcSi
                .Where.Empresa_itsi.Value = empresa
                .Where.Obra_itsi.Value = obra
                .Where.NumProc_itsi.Value = numProcesso
                .Query.DeleteFromQuery("AND")
                Exit Sub
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every SiSaida row of the process, using the same three-key filter.
    ''' </summary>
    Public Sub ExcluirSiSaida(empresa As Integer, obra As String, numProcesso As Integer)
        Dim xSiSaida As New Repositorio.SiSaida

        Try
            With xSiSaida
                .Where.Empresa_sisai.Value = empresa
                .Where.Obra_sisai.Value = obra
                .Where.NumProc_sisai.Value = numProcesso
                .Query.DeleteFromQuery("AND")
                Exit Sub
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the process's AcrescDesc_Proc rows one at a time. After each row is deleted, the
    ''' ExtratoDevolucaoMaterial that row referred to is removed once no other AcrescDesc_Proc row
    ''' refers to it.
    ''' </summary>
    Public Sub ExcluirAcresDescProc(empresa As Integer, obra As String, numProcesso As Integer)
        Dim xAcrescDescProc As New Repositorio.AcrescDesc_Proc
        Dim xAcrescDescProc2 As New Repositorio.AcrescDesc_Proc
        Dim xExtratoDevolucaoMaterial As New Repositorio.ExtratoDevolucaoMaterial

        Try
            With xAcrescDescProc
                .Where.Empresa_acd.Value = empresa
                .Where.Obra_acd.Value = obra
                .Where.NumProc_acd.Value = numProcesso
                .Query.Load("AND")
                ' Each pass reads the current row's NumEdm_acd before calling Delete, so the
                ' statement number is captured while that row is still current.
                While Not .DefaultView.EOF
                    Dim numEDM As Integer = 0

                    ' A null NumEdm_acd leaves numEDM at 0, which skips the statement cleanup
                    ' below.
                    If Not IsDBNull(xAcrescDescProc.NumEdm_acd) Then
                        numEDM = xAcrescDescProc.NumEdm_acd
                    End If

                    xAcrescDescProc.Delete(xAcrescDescProc.GetInfoData)

                    ' Example: the deleted row had NumEdm_acd 7. The second object reloads every
                    ' row with NumEdm_acd 7, with no company, obra or process filter, and
                    ' statement 7 is deleted only if none remain. The second object is reused, and
                    ' its NumEdm_acd filter is reset on each pass.
                    If numEDM > 0 Then
                        With xAcrescDescProc2
                            .Where.NumEdm_acd.Value = numEDM
                            .Query.Load("AND")
                            If xAcrescDescProc2.RowCount = 0 Then
                                xExtratoDevolucaoMaterial.Delete(numEDM)
                            End If
                        End With
                    End If
                End While

                Exit Sub
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes only the AcrescDesc_Proc rows for one parcel and one type within the process. Unlike
    ''' the three-argument overload, it leaves any ExtratoDevolucaoMaterial untouched.
    ''' </summary>
    Public Sub ExcluirAcresDescProc(empresa As Integer, obra As String, numProcesso As Integer, numParcela As Integer, tipo As Byte)
        Dim xAcrescDescProc As New Repositorio.AcrescDesc_Proc

        Try
            With xAcrescDescProc
                .Where.Empresa_acd.Value = empresa
                .Where.Obra_acd.Value = obra
                .Where.NumProc_acd.Value = numProcesso
                .Where.NumParc_acd.Value = numParcela
                .Where.Tipo_acd.Value = tipo
                .Query.DeleteFromQuery("AND")
                Exit Sub
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same filter as the overload above, except that the process and parcel are matched
    ''' against NumProcFilho_Acd and NumParcFilho_Acd instead of NumProc_acd and NumParc_acd.
    ''' </summary>
    Public Sub ExcluirAcresDescProcVinc(empresa As Integer, obra As String, numProcesso As Integer, numParcela As Integer, tipo As Byte)
        Dim xAcrescDescProc As New Repositorio.AcrescDesc_Proc

        Try
            With xAcrescDescProc
                .Where.Empresa_acd.Value = empresa
                .Where.Obra_acd.Value = obra
                .Where.NumProcFilho_Acd.Value = numProcesso
                .Where.NumParcFilho_Acd.Value = numParcela
                .Where.Tipo_acd.Value = tipo

                .Query.DeleteFromQuery("AND")
                Exit Sub
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every Entrada row whose NumProc_ent is the given process within the company and
    ''' obra.
    ''' </summary>
    Public Sub ExcluirEntradaPorProcesso(empresa As Integer, obra As String, numProcesso As Integer)
        Dim xEntrada As New Entrada

        Try
            With xEntrada
                .Where.Empresa_ent.Value = empresa
                .Where.Obra_ent.Value = obra
                .Where.NumProc_ent.Value = numProcesso
                .Query.DeleteFromQuery("AND")
                Exit Sub
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes all Parc_Proc rows of the process. The parcel variant below narrows the same filter
    ''' to one NumParc_Proc.
    ''' </summary>
    Public Sub ExcluirParcProcPorProcesso(empresa As Integer, obra As String, numProcesso As Integer)
        Dim objParc_Proc As New Repositorio.Parc_Proc
        Try
            With objParc_Proc
                .Where.Empresa_proc.Value = empresa
                .Where.Obra_Proc.Value = obra
                .Where.Num_Proc.Value = numProcesso

                .Query.DeleteFromQuery("AND")
                Exit Sub
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ExcluirParcProcPorParcela(empresa As Integer, obra As String, numProcesso As Integer, parcela As Integer)
        Dim objParc_Proc As New Repositorio.Parc_Proc
        Try
            With objParc_Proc
                .Where.Empresa_proc.Value = empresa
                .Where.Obra_Proc.Value = obra
                .Where.Num_Proc.Value = numProcesso
                .Where.NumParc_Proc.Value = parcela

                .Query.DeleteFromQuery("AND")
                Exit Sub
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other removals, this filter has no obra. The rows are identified by company,
    ''' process, parcel, contract and measurement code.
    ''' </summary>
    Public Sub ExcluirParcProcMedicaoPorParcela(empresa As Integer, numProcesso As Integer, parcela As Integer, contrato As Integer, medicao As Integer)
        Dim objParcProcMedicao As New Repositorio.ParcProcMedicao
        Try
            With objParcProcMedicao
                .Where.Empresa_Proc.Value = empresa
                .Where.Num_Proc.Value = numProcesso
                .Where.NumParc_Proc.Value = parcela
                .Where.Contrato_Proc.Value = contrato
                .Where.CodMed_Proc.Value = medicao
                .Query.DeleteFromQuery("AND")
                Exit Sub
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the AdContSi rows of the process by company, obra and process number.
    ''' </summary>
    Public Sub ExcluirAdContSiPorProcesso(empresa As Integer, obra As String, numProcesso As Integer)
        Dim xAdContSi As New AdContSi

        Try
            With xAdContSi
                .Where.Empresa_AdSi.Value = empresa
                .Where.Obra_AdSi.Value = obra
                .Where.NumProc_AdSi.Value = numProcesso
                .Query.DeleteFromQuery("AND")
                Exit Sub
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the AdiantamentoContrato rows of the process, using the same three-key filter.
    ''' </summary>
    Public Sub ExcluirAdiantamentoContratoPorProcesso(empresa As Integer, obra As String, numProcesso As Integer)
        Dim xAdiantamentoContrato As New AdiantamentoContrato

        Try
            With xAdiantamentoContrato
                .Where.Empresa_AdCont.Value = empresa
                .Where.Obra_AdCont.Value = obra
                .Where.NumProc_AdCont.Value = numProcesso
                .Query.DeleteFromQuery("AND")
                Exit Sub
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the SequenciaParcelaProcesso rows of the process by company, obra and process
    ''' number.
    ''' </summary>
    Public Sub ExcluirSequenciaParcelaProcesso(empresa As Integer, obra As String, numProcesso As Integer)
        Dim xSequenciaParcelaProcesso As New SequenciaParcelaProcesso

        Try
            With xSequenciaParcelaProcesso
                .Where.Empresa_pps.Value = empresa
                .Where.Obra_pps.Value = obra
                .Where.NumProc_pps.Value = numProcesso
                .Query.DeleteFromQuery("AND")
                Exit Sub
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the DadosProcParam rows of the process by company, obra and process number.
    ''' </summary>
    Public Sub ExcluirDadosProcParam(empresa As Integer, obra As String, numProcesso As Integer)
        Dim xDadosProcParam As New DadosProcParam

        Try
            With xDadosProcParam
                .Where.Empresa_ProcPar.Value = empresa
                .Where.Obra_ProcPar.Value = obra
                .Where.NumProc_ProcPar.Value = numProcesso
                .Query.DeleteFromQuery("AND")
                Exit Sub
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the PreAcompEntrega rows whose Num_pae equals the key, with no company or obra
    ''' filter.
    ''' </summary>
    Public Sub ExcluirPreAcompEntregaPorChave(numPreAcompEnt As Integer)
        Dim xPreAcompEntrega As New PreAcompEntrega

        Try
            With xPreAcompEntrega
                .Where.Num_pae.Value = numPreAcompEnt
                .Query.DeleteFromQuery("AND")
                Exit Sub
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs one separate delete per item, in list order, using only each item's Num_pae. The other
    ''' fields of the item are ignored.
    ''' </summary>
    Public Function ExcluirPreAcompEntregaPorLista(_listaPreAcompEntregaProcessos As List(Of Repositorio.PreAcompEntregaInfo)) As ResultadoExecucao
        Dim xResultadoExecucao As ResultadoExecucao
        Try
            xResultadoExecucao = New ResultadoExecucao
            ' Sucesso starts False, but the result is returned only after every delete has run. A
            ' failing delete rethrows instead of returning, so a returned result always reports
            ' True. An empty list returns True with nothing deleted, and a Nothing list makes the
            ' For Each throw.
            xResultadoExecucao.Sucesso = False

            Dim objProcess As Integer
            For Each preAcompEntrega As Repositorio.PreAcompEntregaInfo In _listaPreAcompEntregaProcessos
                objProcess = preAcompEntrega.Num_pae
                ExcluirPreAcompEntregaPorChave(objProcess)
            Next

            xResultadoExecucao.Sucesso = True
            ExcluirPreAcompEntregaPorLista = xResultadoExecucao
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes the ProcessoArquivoPgtoGerado rows of the process by company, obra and process
    ''' number.
    ''' </summary>
    Public Sub ExcluirProcessoArquivoPgtoGerado(empresa As Integer, obra As String, numProcesso As Integer)
        Dim xProcessoArquivoPgtoGerado As New ProcessoArquivoPgtoGerado

        Try
            With xProcessoArquivoPgtoGerado
                .Where.Empresa_papg.Value = empresa
                .Where.Obra_papg.Value = obra
                .Where.NumProc_papg.Value = numProcesso
                .Query.DeleteFromQuery("AND")
                Exit Sub
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the Itens_Proc rows of the process, matching obra through ObraProc_Item.
    ''' </summary>
    Public Sub ExcluirItemProcesso(empresa As Integer, obra As String, numProcesso As Integer)
        Dim xItens_Proc As New Repositorio.Itens_Proc

        Try
            With xItens_Proc
                .Where.Empresa_item.Value = empresa
                .Where.ObraProc_Item.Value = obra
                .Where.NumProc_Item.Value = numProcesso
                .Query.DeleteFromQuery("AND")
                Exit Sub
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the EstoqueTemp rows of the process by company, obra and process number.
    ''' </summary>
    Public Sub ExcluirEstoqueTemp(empresa As Integer, obra As String, numProcesso As Integer)
        Dim xEstoqueTemp As New Repositorio.EstoqueTemp

        Try
            With xEstoqueTemp
                .Where.Empresa_tmp.Value = empresa
                .Where.Obra_tmp.Value = obra
                .Where.NumProc_tmp.Value = numProcesso
                .Query.DeleteFromQuery("AND")
                Exit Sub
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the Dados_Proc rows of the process, the same table that
    ''' ConsultarDadosProcessosExclusao reads.
    ''' </summary>
    Public Sub ExcluirDadosProcesso(empresa As Integer, obra As String, numProcesso As Integer)
        Dim xDados_Proc As New Dados_Proc

        Try
            With xDados_Proc
                .Where.Empresa_proc.Value = empresa
                .Where.Obra_Proc.Value = obra
                .Where.Num_Proc.Value = numProcesso
                .Query.DeleteFromQuery("AND")
                Exit Sub
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the ContasPagas rows of the process, matching obra through ObraProc_Pag.
    ''' </summary>
    Public Sub ExcluirContasPagasProcesso(empresa As Integer, obra As String, numProcesso As Integer)
        Dim xContasPagas As New ContasPagas
        Try
            With xContasPagas
                .Where.Empresa_pag.Value = empresa
                .Where.ObraProc_Pag.Value = obra
                .Where.NumProc_Pag.Value = numProcesso

                .Query.DeleteFromQuery("AND")
                Exit Sub
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the TributoVincProc rows of the process, matching obra through ObraProc_tvp.
    ''' </summary>
    Public Sub ExcluirTributoVincProc(empresa As Integer, obra As String, numProcesso As Integer)

        Dim _objTributoVincProc As New Repositorio.TributoVincProc
        Try
            With _objTributoVincProc
                .Where.Empresa_tvp.Value = empresa
                .Where.ObraProc_tvp.Value = obra
                .Where.NumProc_tvp.Value = numProcesso
                .Query.DeleteFromQuery("AND")
                Exit Sub
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds the DELETE text by hand instead of using a repository object. Company and process are
    ''' numbers concatenated directly, while obra is enclosed in quotes with each single quote
    ''' doubled.
    ''' </summary>
    Public Sub ExcluirProrrogacaoProcesso(empresa As Short, obra As String, processo As Integer)
        Dim sqlConsultaProcessoDeposito As New StringBuilder
        Dim dbSql As New SqlClientEntity

        Try
            sqlConsultaProcessoDeposito.Append(" DELETE FROM Prorroga ")
            sqlConsultaProcessoDeposito.Append(" WHERE Empresa_pro = " & empresa)
            ' Example: empresa 1, obra A'B and processo 50 produce DELETE FROM Prorroga WHERE
            ' Empresa_pro = 1 AND Obra_pro = 'A''B' AND NumProc_pro = 50.
            sqlConsultaProcessoDeposito.Append("   AND Obra_pro = '" & Replace(obra, "'", "''") & "'")
            sqlConsultaProcessoDeposito.Append("   AND NumProc_pro = " & processo)

            ' The finished text goes to SqlClientEntity.ExecuteSql as one statement. Any failure
            ' reaches the caller through the rethrow below.
            dbSql.ExecuteSql(sqlConsultaProcessoDeposito.ToString())

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class 'Final da Classe
