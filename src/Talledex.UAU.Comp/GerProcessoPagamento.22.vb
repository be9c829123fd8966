' Splits a payment process's item data between an original process and a new one, alongside
' smaller persistence helpers for the same process. Each Copiar method takes both processes and
' matches every new item to the original item by CodInsProc_Item. It then appends the original's
' child records to the new item and rebuilds the new item's list from them, trimmed to the share
' the new item should carry. CopiarFEstoqueItemParaNovoProcesso has to run before the Entrada,
' HistoricoEntrega and LocalInsEstoque copies, because those read the first Status_Est 0 record of
' the new item's ListaFEstoque as it stands. The remaining methods validate advance links, number
' parcels, record payment history and update DadosProcParam rows.
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.Repositorio

Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' Divides each ItemProcSi record between the two processes, either by quantity or by price.
    ''' The original's records are changed in place to keep its share, and the new item gets freshly
    ''' built records holding the remainder.
    ''' </summary>
    Public Function CopiarItemProcSiParaNovoProcesso(ByVal ProcessoOriginal As ProcessoPagamento, ByVal processoNovo As ProcessoPagamento) As ProcessoPagamento
        Try
            Dim infoCompCorrente As ItensProcessoPagamento
            Dim infoItemProc As ItensProcessoPagamento
            Dim qtdeOriginal As Double
            Dim percentualProcessoOriginal As Double
            Dim qtdeNovoProcesso As Double
            Dim infoItemProcSi As ItemProcSIInfo
            Dim listaItemProcSiNovoProcesso As List(Of ItemProcSIInfo)
            Dim infoItemProcSiNovoProcesso As ItemProcSIInfo
            Dim compGer As GerPlanejamento
            Dim TipoDivisao As Byte

            compGer = New GerPlanejamento()
            For Each infoCompCorrente In processoNovo.ListaItensProcesso
                ' Every item of the new process needs an item with the same CodInsProc_Item in the
                ' original. Otherwise Find returns Nothing and the next line throws. The other
                ' Copiar methods below have the same requirement.
                infoItemProc = ProcessoOriginal.ListaItensProcesso.Find(Function(c) c.Itens_proc.CodInsProc_Item = infoCompCorrente.Itens_proc.CodInsProc_Item)
                ' After this the new item's list holds its own entries followed by the original's
                ' entries, and the loop below walks all of them.
                infoCompCorrente.ListaItemProcSi.AddRange(infoItemProc.ListaItemProcSi)
                ' The two item quantities are added back into the total before division. For
                ' example, original 30 and new 70 give qtdeOriginal 100 and
                ' percentualProcessoOriginal 30.
                qtdeOriginal = infoItemProc.Itens_proc.QtdeProc_Item + infoCompCorrente.Itens_proc.QtdeProc_Item
                percentualProcessoOriginal = infoItemProc.Itens_proc.QtdeProc_Item * 100 / qtdeOriginal

                listaItemProcSiNovoProcesso = New List(Of ItemProcSIInfo)
                ' First requires at least one ItemProcSi on the item. The division mode comes from
                ' G1G2_ins of the first record's InsumoPL_itsi and is applied to every record of
                ' the item.
                TipoDivisao = compGer.ConsultarTipoSi(infoCompCorrente.Itens_proc.Empresa_item, infoCompCorrente.Itens_proc.ObraProc_Item, infoCompCorrente.ListaItemProcSi.First.InsumoPL_itsi).G1G2_ins
                For Each infoItemProcSiNovoProcesso In infoCompCorrente.ListaItemProcSi
                    ' Pairs by Porc_itsi and takes the first match in the original list. Entries
                    ' with no match are left out of the rebuilt list.
                    infoItemProcSi = infoItemProc.ListaItemProcSi.Find(Function(c) c.Porc_itsi = infoItemProcSiNovoProcesso.Porc_itsi)
                    If (Not infoItemProcSi Is Nothing) Then
                        Dim qtdeItemProcSiOriginal As Double
                        Dim precoItemProcSiOriginal As Double
                        Dim qtdeItemProcSiNovoProcesso As Double
                        Dim precoItemProcSiNovoProcesso As Double
                        Select Case TipoDivisao
                            Case 1 'proporcional
                                ' The original keeps Qtde times its percentage, and the new record
                                ' gets the rest at the same price. For example, Qtde 50 at 30%
                                ' leaves 15 on the original and gives 35 to the new record.
                                qtdeItemProcSiNovoProcesso = infoItemProcSi.Qtde_itsi * percentualProcessoOriginal / 100
                                qtdeItemProcSiOriginal = infoItemProcSi.Qtde_itsi - qtdeItemProcSiNovoProcesso
                                precoItemProcSiOriginal = infoItemProcSi.Preco_itsi
                                infoItemProcSi.Qtde_itsi = qtdeItemProcSiNovoProcesso
                            Case 2 'manter preco
                                ' Only the price is split, rounded to two decimals by formatting
                                ' and parsing back. For example, Preco 200 at 30% leaves 60.00 on
                                ' the original and gives 140.00 to the new record with the full
                                ' quantity.
                                precoItemProcSiNovoProcesso = CDbl((infoItemProcSi.Preco_itsi * percentualProcessoOriginal / 100).ToString("##0.00"))
                                qtdeItemProcSiOriginal = infoItemProcSi.Qtde_itsi
                                precoItemProcSiOriginal = infoItemProcSi.Preco_itsi - precoItemProcSiNovoProcesso
                                infoItemProcSi.Preco_itsi = precoItemProcSiNovoProcesso

                        End Select

                        Dim infoItemProcSiCorrente As ItemProcSIInfo

                        With infoItemProcSiNovoProcesso
                            ' Identifying fields come from the entry being walked, and quantity
                            ' and price come from the split above. The two arguments after
                            ' Porc_itsi are passed as zero.
                            infoItemProcSiCorrente = New ItemProcSIInfo(.Empresa_itsi,
                                                                        .Obra_itsi,
                                                                        .NumProc_itsi,
                                                                        .InsumoProc_itsi,
                                                                        .Item_itsi,
                                                                        .Prod_itsi,
                                                                        .Contrato_itsi,
                                                                        .Comp_itsi,
                                                                        .InsumoPL_itsi,
                                                                        .PLMes_itsi,
                                                                        qtdeItemProcSiOriginal,
                                                                        precoItemProcSiOriginal,
                                                                     .Porc_itsi,
                                                                     0,
                                                                     0,
                                                                        .ValParcelaExcluida_itsi,
                                                                        .PorcItem_itsi)
                        End With
                        listaItemProcSiNovoProcesso.Add(infoItemProcSiCorrente)
                    End If

                Next
                ' Replacing the list drops the appended original entries, leaving only the newly
                ' built records on the new item.
                infoCompCorrente.ListaItemProcSi = listaItemProcSiNovoProcesso
            Next
            Return processoNovo
        Catch ex As Exception
            ' The bare Throw rethrows with the original stack trace. The catch blocks in this
            ' class add nothing else.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Gives the new item the original's AdContSi entries after its own, with no quantity or value
    ''' division.
    ''' </summary>
    Public Function CopiarAdContSiParaNovoProcesso(ByVal ProcessoOriginal As ProcessoPagamento, ByVal processoNovo As ProcessoPagamento) As ProcessoPagamento
        Dim infoCompCorrente As ItensProcessoPagamento
        Dim infoItemProc As ItensProcessoPagamento
        Dim infoAdContSi As New AdContSiInfo
        Dim listaInfoAdContSi As New List(Of AdContSiInfo)
        Dim infoAdContSiNovo As New AdContSiInfo
        Try
            For Each infoCompCorrente In processoNovo.ListaItensProcesso
                infoItemProc = ProcessoOriginal.ListaItensProcesso.Find(Function(c) c.Itens_proc.CodInsProc_Item = infoCompCorrente.Itens_proc.CodInsProc_Item)
                infoCompCorrente.ListaAdContSi.AddRange(infoItemProc.ListaAdContSi)
                listaInfoAdContSi = New List(Of AdContSiInfo)
                For Each infoAdContSi In infoCompCorrente.ListaAdContSi
                    infoAdContSiNovo = New AdContSiInfo
                    ' The New instance created just above is replaced by the reference itself, so
                    ' the rebuilt list holds the same AdContSiInfo objects. Changes through one
                    ' process are therefore seen through the other.
                    infoAdContSiNovo = infoAdContSi

                    listaInfoAdContSi.Add(infoAdContSiNovo)

                Next
                infoCompCorrente.ListaAdContSi = listaInfoAdContSi
            Next
            Return processoNovo
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Allocates stock records to the new item until its QtdeProc_Item is covered, walking its own
    ''' records first and then the original's.
    ''' </summary>
    Public Function CopiarFEstoqueItemParaNovoProcesso(ByVal ProcessoOriginal As ProcessoPagamento, ByVal processoNovo As ProcessoPagamento) As ProcessoPagamento
        Try
            Dim infoCompCorrente As ItensProcessoPagamento
            Dim infoItemProc As ItensProcessoPagamento
            Dim infoFEstoque As FEstoqueInfo
            Dim listaInfoFEstoque As New List(Of FEstoqueInfo)
            Dim infoFEstoqueNovo As New FEstoqueInfo
            Dim qtdeUtilizada As Double = 0
            For Each infoCompCorrente In processoNovo.ListaItensProcesso
                infoItemProc = ProcessoOriginal.ListaItensProcesso.Find(Function(c) c.Itens_proc.CodInsProc_Item = infoCompCorrente.Itens_proc.CodInsProc_Item)
                infoCompCorrente.ListaFEstoque.AddRange(infoItemProc.ListaFEstoque)
                listaInfoFEstoque = New List(Of FEstoqueInfo)
                ' For example, needing 10 against records of 6 and 8 yields copies carrying 6 and
                ' 4, and the walk then stops. If the records run out first, every record is copied
                ' at full amount and the remainder is simply not covered.
                qtdeUtilizada = infoCompCorrente.Itens_proc.QtdeProc_Item
                For Each infoFEstoque In infoCompCorrente.ListaFEstoque
                    infoFEstoqueNovo = New FEstoqueInfo
                    ' The shallow copy lets Qtde_Est be trimmed without touching the original
                    ' process's record.
                    infoFEstoqueNovo = CopiarRegistro(infoFEstoque)
                    If infoFEstoque.Qtde_Est >= qtdeUtilizada Then
                        infoFEstoqueNovo.Qtde_Est = qtdeUtilizada
                        qtdeUtilizada = 0
                    Else
                        qtdeUtilizada = qtdeUtilizada - infoFEstoque.Qtde_Est
                        infoFEstoqueNovo.Qtde_Est = infoFEstoque.Qtde_Est
                    End If

                    listaInfoFEstoque.Add(infoFEstoqueNovo)

                    If qtdeUtilizada = 0 Then
                        Exit For
                    End If

                Next
                infoCompCorrente.ListaFEstoque = listaInfoFEstoque
            Next
            Return processoNovo
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Splits entry records using the quantity of the first FEstoque record with Status_Est 0. If
    ''' the item has no such record, its ListaEntrada ends up empty.
    ''' </summary>
    Public Function CopiarEntradaItemParaNovoProcesso(ByVal ProcessoOriginal As ProcessoPagamento, ByVal processoNovo As ProcessoPagamento) As ProcessoPagamento
        Try
            Dim infoCompCorrente As ItensProcessoPagamento
            Dim infoItemProc As ItensProcessoPagamento
            Dim infoFEstoque As FEstoqueInfo
            Dim infoEntrada As EntradaInfo
            Dim listaInfoEntrada As New List(Of EntradaInfo)
            Dim infoEntradaNovo As New EntradaInfo
            Dim qtdeUtilizada As Double = 0
            For Each infoCompCorrente In processoNovo.ListaItensProcesso
                listaInfoEntrada = New List(Of EntradaInfo)
                For Each infoFEstoque In infoCompCorrente.ListaFEstoque
                    If infoFEstoque.Status_Est = 0 Then
                        ' Comes from the new item's ListaFEstoque, which holds the trimmed
                        ' quantities only if CopiarFEstoqueItemParaNovoProcesso already ran.
                        qtdeUtilizada = infoFEstoque.Qtde_Est
                        infoItemProc = ProcessoOriginal.ListaItensProcesso.Find(Function(c) c.Itens_proc.CodInsProc_Item = infoCompCorrente.Itens_proc.CodInsProc_Item)
                        infoCompCorrente.ListaEntrada.AddRange(infoItemProc.ListaEntrada)

                        For Each infoEntrada In infoCompCorrente.ListaEntrada
                            infoEntradaNovo = New EntradaInfo
                            infoEntradaNovo = CopiarRegistro(infoEntrada)
                            ' Same greedy allocation as the stock copy: each copied entry takes
                            ' the lesser of its own Qtde_ent and what is still needed.
                            If infoEntrada.Qtde_ent >= qtdeUtilizada Then
                                infoEntradaNovo.Qtde_ent = qtdeUtilizada
                                qtdeUtilizada = 0
                            Else
                                qtdeUtilizada = qtdeUtilizada - infoEntrada.Qtde_ent
                                infoEntradaNovo.Qtde_ent = infoEntrada.Qtde_ent
                            End If

                            listaInfoEntrada.Add(infoEntradaNovo)

                            If qtdeUtilizada = 0 Then
                                Exit For
                            End If

                        Next
                        ' Only the first Status_Est 0 record drives the allocation, and later ones
                        ' are ignored.
                        Exit For
                    End If
                Next
                infoCompCorrente.ListaEntrada = listaInfoEntrada
            Next
            Return processoNovo
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Keeps a single delivery history record per item, sized to the first Status_Est 0 stock
    ''' quantity. An item without such a record gets an empty list.
    ''' </summary>
    Public Function CopiarHistoricoEntregaItemParaNovoProcesso(ByVal ProcessoOriginal As ProcessoPagamento, ByVal processoNovo As ProcessoPagamento) As ProcessoPagamento
        Try
            Dim infoCompCorrente As ItensProcessoPagamento
            Dim infoItemProc As ItensProcessoPagamento
            Dim infoFEstoque As FEstoqueInfo
            Dim infoHistoricoEntrega As HistoricoEntregaInfo
            Dim listaInfoHistoricoEntrega As New List(Of HistoricoEntregaInfo)
            Dim infoHistoricoEntregaNovo As New HistoricoEntregaInfo
            For Each infoCompCorrente In processoNovo.ListaItensProcesso
                listaInfoHistoricoEntrega = New List(Of HistoricoEntregaInfo)
                For Each infoFEstoque In infoCompCorrente.ListaFEstoque
                    If infoFEstoque.Status_Est = 0 Then
                        infoItemProc = ProcessoOriginal.ListaItensProcesso.Find(Function(c) c.Itens_proc.CodInsProc_Item = infoCompCorrente.Itens_proc.CodInsProc_Item)
                        infoCompCorrente.ListaHistoricoEntrega.AddRange(infoItemProc.ListaHistoricoEntrega)

                        For Each infoHistoricoEntrega In infoCompCorrente.ListaHistoricoEntrega
                            infoHistoricoEntregaNovo = New HistoricoEntregaInfo
                            infoHistoricoEntregaNovo = CopiarRegistro(infoHistoricoEntrega)
                            ' The copy starts with no cancelled quantity, and its delivered
                            ' quantity equals the new item's stock quantity instead of the
                            ' source's.
                            infoHistoricoEntregaNovo.QtdeCancelada_Hen = 0
                            infoHistoricoEntregaNovo.Qtde_Hen = infoFEstoque.Qtde_Est

                            listaInfoHistoricoEntrega.Add(infoHistoricoEntregaNovo)

                            ' Only the first history entry is copied, which is the new item's own
                            ' entry if it already had one, otherwise the original's first entry.
                            Exit For

                        Next
                        Exit For
                    End If
                Next
                infoCompCorrente.ListaHistoricoEntrega = listaInfoHistoricoEntrega
            Next
            Return processoNovo
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Splits storage location records with the same greedy allocation, driven by the first
    ''' Status_Est 0 stock record of the new item.
    ''' </summary>
    Public Function CopiarLocalEstoqueInsumoParaNovoProcesso(ByVal ProcessoOriginal As ProcessoPagamento, ByVal processoNovo As ProcessoPagamento) As ProcessoPagamento
        Dim infoCompCorrente As ItensProcessoPagamento
        Dim infoItemProc As ItensProcessoPagamento
        Dim infoFEstoque As FEstoqueInfo
        Dim infoLocalInsEstoque As LocalInsEstoqueInfo
        Dim listaInfoLocalInsEstoque As New List(Of LocalInsEstoqueInfo)
        Dim infoLocalInsEstoqueNovo As New LocalInsEstoqueInfo
        Dim qtdeUtilizada As Double = 0
        Try
            For Each infoCompCorrente In processoNovo.ListaItensProcesso
                listaInfoLocalInsEstoque = New List(Of LocalInsEstoqueInfo)
                For Each infoFEstoque In infoCompCorrente.ListaFEstoque
                    If infoFEstoque.Status_Est = 0 Then
                        infoItemProc = ProcessoOriginal.ListaItensProcesso.Find(Function(c) c.Itens_proc.CodInsProc_Item = infoCompCorrente.Itens_proc.CodInsProc_Item)
                        infoCompCorrente.ListaLocalInsEstoque.AddRange(infoItemProc.ListaLocalInsEstoque)
                        ' For example, stock 12 against locations holding 5 and 20 produces copies
                        ' with 5 and 7.
                        qtdeUtilizada = infoFEstoque.Qtde_Est
                        For Each infoLocalInsEstoque In infoCompCorrente.ListaLocalInsEstoque
                            infoLocalInsEstoqueNovo = CopiarRegistro(infoLocalInsEstoque)
                            If infoLocalInsEstoque.QtdeEst_LocEst >= qtdeUtilizada Then
                                infoLocalInsEstoqueNovo.QtdeEst_LocEst = qtdeUtilizada
                                qtdeUtilizada = 0
                            Else
                                qtdeUtilizada = qtdeUtilizada - infoLocalInsEstoque.QtdeEst_LocEst
                                infoLocalInsEstoqueNovo.QtdeEst_LocEst = infoLocalInsEstoque.QtdeEst_LocEst
                            End If

                            listaInfoLocalInsEstoque.Add(infoLocalInsEstoqueNovo)

                            If qtdeUtilizada = 0 Then
                                Exit For
                            End If

                        Next
                        Exit For
                    End If
                Next
                infoCompCorrente.ListaLocalInsEstoque = listaInfoLocalInsEstoque
            Next
            Return processoNovo
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Passes straight through to GerItensProc with the same key.
    ''' </summary>
    Public Function ConsultarItensProcPorChave(Empresa As Int32, NumeroProcesso As Integer, Obra As String, CodigoInsumo As String) As Itens_Proc
        Dim ger As New GerItensProc()
        Try
            Return ger.ConsultarItensProcPorChave(Empresa, NumeroProcesso, Obra, CodigoInsumo)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Fails only when more than one contract row links the process as an advance, and lists each
    ''' of them in the message. Zero or one row passes.
    ''' </summary>
    Public Function ValidarProcessoAdiantamentoVinculadoEmApenasUmContrato(codEmpresa As Integer, codObra As String, numProcesso As Int32) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim infoAdiantContrato As New AdiantamentoContrato
            Dim gerCont As New GerContratos
            Dim msgContrat As String

            resultado.Sucesso = True

            msgContrat = ""

            infoAdiantContrato = gerCont.ConsultarContratoPorProcessoAdiantamento(codEmpresa, codObra, numProcesso)
            If infoAdiantContrato.RowCount > 1 Then
                While (Not infoAdiantContrato.DefaultView.EOF)
                    ' Walks every returned row, adding the advance number, the contract and its
                    ' Objeto_cont, separated by blank lines.
                    msgContrat = msgContrat & "Num. Adiant.: " & infoAdiantContrato.Num_AdCont & vbCrLf & "Contrato    : " & infoAdiantContrato.Contrato_AdCont & " - " & infoAdiantContrato.GetColumn("Objeto_cont") & vbCrLf & vbCrLf
                    infoAdiantContrato.MoveNext()
                End While
            End If

            ' The message is built only when RowCount exceeds one, so a non-empty msgContrat is
            ' the failure signal.
            If msgContrat <> "" Then
                resultado.Sucesso = False
                resultado.AddMensagem("O processo não poderá ser dividido, pois está vinculado a mais de um contrato como adiantamento." & vbCrLf & msgContrat)
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Gives the parcels a running sequence number starting at 1 in list order and stores all of
    ''' them in one Save.
    ''' </summary>
    Public Function GerarSequenciaParcelaProcesso(ByVal processo As ProcessoPagamento) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim seq As New SequenciaParcelaProcesso
            Dim infoSeq As SequenciaParcelaProcessoInfo
            Dim contSeq As Integer

            For Each infoParc As Parc_ProcInfo In processo.ListaParcProc
                ' Parcels with Num_Proc of zero or less are skipped and take no number. For
                ' example, parcels with Num_Proc 5, 0 and 5 get sequence numbers 1 and 2.
                If infoParc.Num_Proc > 0 Then
                    contSeq += 1

                    infoSeq = New SequenciaParcelaProcessoInfo

                    infoSeq.Empresa_pps = infoParc.Empresa_proc
                    infoSeq.Obra_pps = infoParc.Obra_Proc
                    infoSeq.NumProc_pps = infoParc.Num_Proc
                    infoSeq.NumParc_pps = infoParc.NumParc_Proc
                    infoSeq.NumSeqParcela_pps = contSeq

                    seq.AddNew(infoSeq)

                End If
            Next

            ' All queued rows are written here, after the loop has added them.
            seq.Save(False)

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes a history row only for a positive parcel value. A zero or negative value inserts
    ''' nothing but still reports success.
    ''' </summary>
    Public Function GerarHistoricoProcesso(ByVal infoParcProc As Parc_ProcInfo, ByVal OrdemCompra As Integer, ByVal Usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim infoHistoricoProcesso As New HistoricoProcessoInfo
        Dim gerHistoricoProcesso As HistoricoProcesso = New HistoricoProcesso
        Try

            If infoParcProc.ValorParc_Proc > 0 Then
                With infoHistoricoProcesso
                    .Empresa_Hpro = infoParcProc.Empresa_proc
                    .Obra_Hpro = infoParcProc.Obra_Proc

                    Using ger = New GerNumControl
                        ' The control key is built from Obra_Hpro, so Obra_Hpro and Empresa_Hpro
                        ' have to be set before this call. Each obra and company pair gets its own
                        ' numbering.
                        .Codigo_Hpro = ger.GeraNumControl("HISTPROC-" & .Obra_Hpro, .Empresa_Hpro)
                    End Using

                    .NumOc_Hpro = OrdemCompra
                    .Usuario_Hpro = Usuario

                    .NumProc_Hpro = infoParcProc.Num_Proc
                    .NumParc_Hpro = infoParcProc.NumParc_Proc
                    .Preco_Hpro = infoParcProc.ValorParc_Proc

                    ' Formatting to the short date and parsing it back drops the time of day and
                    ' keeps only today's date.
                    .DtAtividade_Hpro = CDate(Now.ToString("d"))

                End With
                gerHistoricoProcesso.Insert(infoHistoricoProcesso)

            End If


            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Sets Adiantamento_ProcPar for one process. It returns True whenever the statement runs
    ''' without throwing, however many rows it changed.
    ''' </summary>
    Public Function AlterarDadosProcParam(ByVal empresa As Int16, ByVal obra As String, ByVal numeroProcesso As Int32, ByVal antecipado As Byte) As Boolean
        Dim strSQL As New StringBuilder
        Dim dadosProcParam As New DadosProcParam
        Try
            With strSQL
                .Append(" UpDate DadosProcParam ")
                .Append(" Set Adiantamento_ProcPar = " & antecipado)
                .Append(" Where Empresa_ProcPar = " & empresa)
                ' Doubling each apostrophe keeps an obra code containing quotes inside the SQL
                ' string literal.
                .Append(" AND Obra_ProcPar = '" & Replace(obra, "'", "''") & "'")
                .Append(" AND NumProc_ProcPar = " & numeroProcesso)
            End With
            dadosProcParam.ExecuteSql(strSQL.ToString)
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same single-column update pattern as AlterarDadosProcParam, applied to
    ''' ApropDataPgto_procpar.
    ''' </summary>
    Public Sub AlterarApropriacaoDataPgtoProcesso(codigoEmpresa As Int16, codigoObra As String, numeroProcesso As Integer, apropriarDataPgto As Byte)
        Dim strSQL As New StringBuilder
        Dim dadosProcParam As New DadosProcParam
        Try
            With strSQL
                .Append(" UpDate DadosProcParam ")
                .Append(" Set ApropDataPgto_procpar = " & apropriarDataPgto)
                .Append(" Where Empresa_ProcPar = " & codigoEmpresa)
                .Append(" AND Obra_ProcPar = '" & Replace(codigoObra, "'", "''") & "'")
                .Append(" AND NumProc_ProcPar = " & numeroProcesso)
            End With
            dadosProcParam.ExecuteSql(strSQL.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the overload above, this hands a whole record to Alter instead of building SQL for
    ''' one column.
    ''' </summary>
    Public Sub AlterarDadosProcParam(ByVal infoDadosProcParam As DadosProcParamInfo)
        Try
            Dim gerDadosProcParam As New DadosProcParam

            gerDadosProcParam.Alter(infoDadosProcParam)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Reports whether the parcels' combined increases and discounts sum to more than zero.
    ''' </summary>
    Function VerificarSeProcessoPossuiAcrescimosOuDescontos(empresa As Short, obra As String, numeroProcesso As Integer) As Boolean
        Dim parcProc As New Parc_Proc
        Dim valDescAcresc As Double = 0
        Try
            With parcProc
                ' In SQL a parcel where either column is NULL adds NULL to the sum and is ignored.
                ' Coalesce turns an empty or all-NULL sum into 0.
                parcProc.Query.AddResultColumn("coalesce(SUM(AcrescParc_Proc + DescParc_Proc),0)", "valDescAcresc")
                parcProc.Where.Empresa_proc.Value = empresa
                parcProc.Where.Obra_Proc.Value = obra
                parcProc.Where.Num_Proc.Value = numeroProcesso
                ' The three Where values are combined with AND, restricting the sum to one process
                ' of one obra and company.
                parcProc.Query.Load("AND")

                If parcProc.RowCount > 0 Then
                    valDescAcresc = parcProc.GetColumn("valDescAcresc")
                End If

                ' For example, an increase of 10 and a discount of 0 give 10, so the result is
                ' True. A total of 0 or less gives False.
                Return valDescAcresc > 0
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Makes a field-by-field copy of a record. Value fields are duplicated, while reference fields
    ''' still point to the same objects as the source.
    ''' </summary>
    Private Function CopiarRegistro(Of T)(ByVal origem As T) As T
        ' MemberwiseClone is protected on Object, so it is reached through reflection to work with
        ' any T without a Clone method on each type.
        Dim metodoClone As System.Reflection.MethodInfo = GetType(Object).GetMethod("MemberwiseClone", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
        Return DirectCast(metodoClone.Invoke(origem, Nothing), T)
    End Function

End Class
