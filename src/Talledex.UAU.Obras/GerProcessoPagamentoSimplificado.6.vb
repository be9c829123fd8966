' Splits a contract measurement across payment processes and saves a new payment process.
' Measurement parcels and plain discounts are shared out by each process's share of the
' measurement total, which is the sum of quantity times unit price over its items. Added discounts
' go into the first parcel's discount total and are numbered from a counter passed by reference,
' so every call shares one sequence. AtualizarValorParcelasProcessosMedicao rebuilds each
' process's measurement parcels and then calls AtualizarValorDescontoNormal.
' GravarProcessoPagamento runs a chain of save steps, and each step runs only if the one before it
' succeeded.
#Region "Imports"

Imports Talledex.UAU.Aspose
Imports Talledex.UAU.CalculoParcelas
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Obras.Contratos
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.ContratosObras
Imports Talledex.UAU.Reports.Services

#End Region

Partial Public Class GerProcessoPagamentoSimplificado

#Region "Private Methods"
    ''' <summary>
    ''' Adds one advance discount, with Tipo 1 and Modo 2, to the process. numUltDesconto is
    ''' incremented in place so the caller's counter stays in step. The process needs at least one
    ''' parcel, because the first parcel takes the discount.
    ''' </summary>
    Private Sub AdicionarDescontoAdiantamentoMedicao(processo As ProcessoPagamento, valorDescAdiant As Double,
                                                     ByRef numUltDesconto As Integer, calcDesconto As Byte)

        Dim novoDescontosInfo As New Repositorio.AcrescDesc_ProcInfo
        Try
            ' A zero value or a process with no parcels adds nothing and leaves the counter
            ' unchanged.
            If valorDescAdiant = 0 Then Exit Sub
            If processo.ListaParcProc.Count = 0 Then Exit Sub
            numUltDesconto += 1
            novoDescontosInfo.Numero_acd = numUltDesconto
            novoDescontosInfo.Empresa_acd = processo.Dados_proc.Empresa_proc
            novoDescontosInfo.Obra_acd = processo.Dados_proc.Obra_Proc
            ' Both dates are the current moment written as day/month/year text.
            novoDescontosInfo.Data_acd = Now.ToString("dd/MM/yyyy")
            novoDescontosInfo.DAtaCad_Acd = Now.ToString("dd/MM/yyyy")
            novoDescontosInfo.UsrCAd_Acd = processo.Dados_proc.User_Proc
            novoDescontosInfo.Tipo_acd = 1
            novoDescontosInfo.Modo_acd = 2
            novoDescontosInfo.NumParc_acd = 1
            novoDescontosInfo.TipoAcrescDesc_acd = 1
            novoDescontosInfo.ModoOrigem_Acd = 2
            ' FormatNumber rounds to two decimals and returns text, which is assigned back to the
            ' value field.
            novoDescontosInfo.Valor_acd = FormatNumber(valorDescAdiant, 2)
            novoDescontosInfo.Descricao_acd = "Desconto do Processo"
            novoDescontosInfo.CalcDesc_acd = calcDesconto
            ' The discount is added to whatever discount the first parcel already holds, so
            ' several calls accumulate there.
            processo.ListaParcProc(0).DescParc_Proc = MetodosGerais.Dec(processo.ListaParcProc(0).DescParc_Proc) +
                                                      MetodosGerais.Dec(novoDescontosInfo.Valor_acd)
            processo.AdicionarDescontoProcesso(novoDescontosInfo)
            ' The same record also goes into the measurement's discount list, filled with this
            ' process's contract and measurement code.
            processo.AdicionarAcrescDescMedicaoProcesso((PreencherInfoDescontosMedicao(novoDescontosInfo,
                                                                                       processo.Dados_proc.Contrato_Proc,
                                                                                       processo.Dados_proc.CodMed_Proc)))

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Maps a discount type code to a tax type code. For example, 4 gives 2 and 7 gives 1, while
    ''' codes with no case, such as 9, 10 or negatives, return -1.
    ''' </summary>
    Public Function ConverteTipoDescontoParaTipoImposto(tipoDesconto As Integer) As Integer

        Try

            Dim tipoImposto As Integer = -1

            Select Case tipoDesconto
                Case 0
                    'Imposto de renda
                    tipoImposto = 12
                Case 1
                    'PIS
                    tipoImposto = 5
                Case 2
                    'Compotec
                    tipoImposto = 13
                Case 3
                    'Qualidade
                    tipoImposto = 0
                Case 4
                    'INSS
                    tipoImposto = 2
                Case 5
                    'FGTS
                    tipoImposto = 3
                Case 6
                    'CREA
                    tipoImposto = 4
                Case 7
                    'IPI
                    tipoImposto = 1
                Case 8
                    'DIRBI
                    tipoImposto = 6
                Case 11
                    'IN
                    tipoImposto = 11
            End Select

            Return tipoImposto

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Copies each plain discount of the measurement into the process, scaled to the process's
    ''' share of the measurement. The copies are numbered from the shared counter.
    ''' </summary>
    Private Sub AdicionarDescontoNormalMedicao(totalMedicao As Double, processo As ProcessoPagamento,
                                                      listaDescontosMedicao As List(Of AcrescDesc_ProcInfo),
                                                      ByRef numUltDesconto As Integer)

        Dim novoDescontosInfo As AcrescDesc_ProcInfo
        Dim copiarObjeto As New Utilitarios.CopiarObjetoUtil
        Dim totalProc As Double
        Try

            ' With no measurement discounts, the counter and the process stay untouched.
            If listaDescontosMedicao.Count = 0 Then Exit Sub

            ' This is the gross process total, with no rounding applied.
            totalProc = processo.ListaItensProcesso.Sum(Function(x) x.Itens_proc.QtdeProc_Item * x.Itens_proc.ValUnitProc_Item)


            For Each desc In listaDescontosMedicao
                ' Only entries with Tipo_acd 1 and Modo_acd 0 are copied; all other entries are
                ' skipped.
                If desc.Tipo_acd = 1 And desc.Modo_acd = 0 Then
                    numUltDesconto += 1
                    novoDescontosInfo = New AcrescDesc_ProcInfo
                    ' The copy gets a new number, so the measurement's own entry keeps its number.
                    novoDescontosInfo = copiarObjeto.CopiarObjeto(desc)
                    novoDescontosInfo.Numero_acd = numUltDesconto
                    ' Example: process total 2500 in a measurement of 10000 with a 400 discount
                    ' gives (2500 / 10000) × 400 = 100.00.
                    novoDescontosInfo.Valor_acd = FormatNumber(((totalProc / totalMedicao) *
                                                              desc.Valor_acd), 2)
                    ' Each scaled discount is added to the first parcel's discount, so the process
                    ' must already have one parcel.
                    processo.ListaParcProc(0).DescParc_Proc = MetodosGerais.Dec(processo.ListaParcProc(0).DescParc_Proc) +
                                                              MetodosGerais.Dec(novoDescontosInfo.Valor_acd)
                    processo.AdicionarDescontoProcesso(novoDescontosInfo)
                End If
            Next
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Re-splits the measurement parcels across the processes by percentage. It then rebuilds each
    ''' process's measurement parcel list and scales the discounts.
    ''' </summary>
    Private Sub AtualizarValorParcelasProcessosMedicao(totalMedicao As Double,
                                                       processosMedicao As List(Of ProcessoPagamento),
                                                       listaParcelaMedicao As List(Of Repositorio.Parc_ProcInfo),
                                                       listaDescontosMedicao As List(Of AcrescDesc_ProcInfo),
                                                       tipoItemMedicao As TipoItemContrato)


        ' i starts at 0 and goes up once per measurement parcel. Parcel i of every process is
        ' paired with measurement parcel i, so each process needs at least as many parcels as the
        ' measurement.
        Dim i As Integer
        Try
            For Each parcMed In listaParcelaMedicao

                ' This is the parcel's percentage of the measurement. Example: 3000 of 10000 gives
                ' 30.
                Dim percProcValue As Double = MetodosGerais.Dec(parcMed.ValorParc_Proc * 100) / MetodosGerais.Dec(totalMedicao)
                Dim totalProc As Double
                Dim ajusteDesconto As Double
                Dim diferenca As Double
                For Each procMed In processosMedicao

                    ' The process total is rounded to two decimals before it is used in the split.
                    totalProc = FormatNumber(procMed.ListaItensProcesso.Sum(Function(x) _
                                           x.Itens_proc.QtdeProc_Item * x.Itens_proc.ValUnitProc_Item), 2)

                    ' Example: a process total of 2500 at 30 percent gives 750.00.
                    procMed.ListaParcProc(i).ValorParc_Proc = FormatNumber((totalProc / 100) * percProcValue, 2)


                    If parcMed.DescParc_Proc <> 0 Then
                        ' The parcel discount is shared out the same way. Example: 2500 / 10000 ×
                        ' 200 gives 50.00.
                        ajusteDesconto = FormatNumber(((totalProc / totalMedicao) *
                                            parcMed.DescParc_Proc), 2)

                        procMed.ListaParcProc(i).DescParc_Proc = ajusteDesconto

                    End If

                    ' The check runs only when the last parcel of the process is reached, once all
                    ' its parcels hold the new values.
                    If i = procMed.ListaParcProc.Count - 1 Then

                        diferenca = FormatNumber(Math.Abs(MetodosGerais.Dec(totalProc) -
                                                          MetodosGerais.Dec(procMed.ListaParcProc.Sum(Function(x) x.ValorParc_Proc))), 2)

                        ' Only a nonzero gap below 0.05 is moved into the last parcel. Example: a
                        ' total of 100.00 split into three parcels of 33.33 leaves a gap of 0.01,
                        ' so the last parcel becomes 33.34. Larger gaps are left alone.
                        If diferenca <> 0 And diferenca < 0.05 Then

                            procMed.ListaParcProc(i).ValorParc_Proc = MetodosGerais.Dec(procMed.ListaParcProc(i).ValorParc_Proc) +
                                (MetodosGerais.Dec(totalProc) - MetodosGerais.Dec(procMed.ListaParcProc.Sum(Function(x) x.ValorParc_Proc)))
                        End If
                    End If
                Next
                i += 1 'Fim parcelas
            Next

            ' The list is cleared before it is rebuilt so the new parcels do not pile up on old
            ' ones.
            For Each procMed In processosMedicao
                procMed.ListaParcProcMedicao.Clear()
                AdicionarParcelasMedicao(procMed)
            Next

            ' Runs after the parcels are rebuilt, so discount scaling always follows the parcel
            ' split.
            AtualizarValorDescontoNormal(totalMedicao, processosMedicao, listaParcelaMedicao, listaDescontosMedicao, tipoItemMedicao)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Scales the first discount of each linked process by the percentage that
    ''' RetornaPercDescontoProcessoMed returns for the owning process. Each linked process must have
    ''' at least one discount entry.
    ''' </summary>
    Private Sub AtualizarValorDescontosVinculadosMedicao(totalMedicao As Double,
                                                      processosMedicao As List(Of ProcessoPagamento),
                                                      listaParcelaMedicao As List(Of Repositorio.Parc_ProcInfo),
                                                      tipoItemMedicao As TipoItemContrato)

        Dim percProc As Double
        Dim copiarObjeto As New Utilitarios.CopiarObjetoUtil
        Try
            For Each procMed In processosMedicao
                For Each vinculado In procMed.ListaProcessoVinculado

                    percProc = RetornaPercDescontoProcessoMed(totalMedicao, procMed, listaParcelaMedicao,
                                                              vinculado.listaAcrescDesc, tipoItemMedicao,
                                                              1, vinculado.DadosProcParam.TipoImposto_ProcPar, 0, 0)
                    ' The value is multiplied in place and rounded to two decimals; any further
                    ' entries in the list stay as they were.
                    vinculado.listaAcrescDesc.Item(0).Valor_acd = FormatNumber(percProc *
                                                                               vinculado.listaAcrescDesc.Item(0).Valor_acd, 2)

                Next
                'Remove os descontos do vinculado zerados, sera gerado automatico no fechamento 
                procMed.ListaProcessoVinculado.RemoveAll(Function(x) x.listaAcrescDesc.Sum(Function(y) y.Valor_acd) = 0)

            Next


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Scales the plain discounts already held by each process to its share of the measurement.
    ''' Every discount of the process, scaled or not, is then recorded as a measurement discount.
    ''' </summary>
    Private Sub AtualizarValorDescontoNormal(totalMedicao As Double,
                                    processosMedicao As List(Of ProcessoPagamento),
                                    listaParcelaMedicao As List(Of Repositorio.Parc_ProcInfo),
                                    listaDescontosMedicao As List(Of AcrescDesc_ProcInfo),
                                    tipoItemMedicao As TipoItemContrato)

        Dim totalProcBruto As Double
        Try
            'Não tem desconto para atualizar, sai do método
            If listaDescontosMedicao.Count = 0 Then Exit Sub
            For Each procMed In processosMedicao

                ' This gross total is not rounded, unlike the total used when splitting parcels.
                totalProcBruto = procMed.ListaItensProcesso.Sum(Function(x) _
                    x.Itens_proc.QtdeProc_Item * x.Itens_proc.ValUnitProc_Item)

                For Each desc In procMed.listaAcrescDesc
                    If desc.Tipo_acd = 1 And desc.Modo_acd = 0 Then
                        ' The value is overwritten in place, so each call applies the ratio to the
                        ' value left by the last call. Example: 2500 / 10000 × 400 gives 100.00.
                        desc.Valor_acd = FormatNumber(((totalProcBruto / totalMedicao) *
                                                                  desc.Valor_acd), 2)

                    End If
                    ' This runs for every entry, including the ones the condition above skipped.
                    procMed.AdicionarAcrescDescMedicaoProcesso(PreencherInfoDescontosMedicao(desc,
                                                                                           procMed.Dados_proc.Contrato_Proc,
                                                                                           procMed.Dados_proc.CodMed_Proc))
                Next

            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub


#End Region

#Region "Gerar Processo de Pagamento"
    ''' <summary>
    ''' Saves a new payment process, or sends an existing one to the update routine. It returns the
    ''' result of the last step that ran.
    ''' </summary>
    Public Function GravarProcessoPagamento(processo As ProcessoPagamento,
                                            usuario As String,
                                            podeGravarOrdemCompra As Boolean,
                                            podeGravarCaixaObra As Boolean,
                                            Optional processoIntegracao As Boolean = False,
                                            Optional processoSimplificado As Boolean = False,
                                            Optional overrideUtilizacaoVerba As Integer? = Nothing) As ResultadoExecucao

        Dim resultadoExec As New ResultadoExecucao
        Dim OrdemCompra As New GerOrdemCompra
        Dim proximoNumSolNfe As Integer
        Dim proximoCodPatrimonio As Short
        Dim geradorProcesso As New Comp.GerProcessoPagamento

        Try

            ' Success starts as true, so the later checks work even when a step does not replace
            ' the result.
            resultadoExec.Sucesso = True

            ' A process that already has a number is never renumbered. The update routine's result
            ' is returned directly.
            If processo.Dados_proc.Num_Proc > 0 Then
                'Deleta itens do processo e grava novamente com suas quantidade atualizadas
                Return geradorProcesso.AtualizarProcessoPagamento(processo)

            End If

            ' The number is generated per company and work site. It is written to both the header
            ' and the parameters before they are inserted, so the two stay linked.
            Dim proximoNumProc As Integer = geradorProcesso.GerarProximoNumeroProcessoPagamento(processo.Dados_proc.Empresa_proc,
                                                                                   processo.Dados_proc.Obra_Proc)
            processo.Dados_proc.Num_Proc = proximoNumProc
            processo.DadosProcParam.NumProc_ProcPar = proximoNumProc

            geradorProcesso.InserirDadosProc(processo.Dados_proc)
            geradorProcesso.InserirDadosProcParam(processo.DadosProcParam)

            ' Items are saved after the header and parameters, using the new number.
            resultadoExec = geradorProcesso.GravarItensProcessoPagamento(processo.Dados_proc.Empresa_proc,
                                                                   processo.Dados_proc.Obra_Proc,
                                                                   processo.Dados_proc.Num_Proc,
                                                                   processo.ListaItensProcesso)
            If resultadoExec.Sucesso Then

                ' Simplified processes take the approved request route with the optional budget
                ' override. Otherwise each item's request links are updated, and the loop stops at
                ' the first failure.
                If processoSimplificado Then

                    resultadoExec = GerarSiAprovada(processo, overrideUtilizacaoVerba)

                Else

                    For Each itemDoProcesso In processo.ListaItensProcesso

                        resultadoExec = geradorProcesso.
                                        AtualizarItemProcSiDoItensDeProcesso(processo.Dados_proc.Empresa_proc,
                                                                             processo.Dados_proc.Obra_Proc,
                                                                             processo.Dados_proc.Num_Proc,
                                                                             itemDoProcesso.Itens_proc.CodInsProc_Item,
                                                                             itemDoProcesso.ListaItemProcSi)
                        If Not resultadoExec.Sucesso Then Exit For
                    Next
                End If
            End If

            ' From here on, each step runs only while the result is successful. The first failed
            ' result is kept and returned, and the steps after it are skipped.
            If resultadoExec.Sucesso Then _
                resultadoExec = geradorProcesso.AtualizarEntradaDoItemDoProcesso(processo)

            If resultadoExec.Sucesso Then _
                resultadoExec = geradorProcesso.AtualizarHistoricoEntregaDoItemDoProcesso(processo)

            If resultadoExec.Sucesso Then _
                resultadoExec = geradorProcesso.GravarParcelasProcessoPagamento(processo.Dados_proc,
                                                                processo.ListaParcProc,
                                                                False,
                                                                False,
                                                                Nothing)
            ' The purchase order is saved only when the caller allows it and the document type is
            ' one of the six listed. Its delivery tracking is updated only after that save
            ' succeeds.
            If podeGravarOrdemCompra AndAlso resultadoExec.Sucesso AndAlso
                     {Documentos.OrdemComra, Documentos.SolicitacaoPagamentoNfe,
                      Documentos.OrdemCompraPO, Documentos.OrdemCompraObra,
                      Documentos.PostarOrdemDePagamento, Documentos.Despesas}.Contains(processo.Dados_proc.TipoDoc_Proc) Then
                resultadoExec = geradorProcesso.GravarOrdemCompra(processo)
                If resultadoExec.Sucesso Then AtualizarOrdemCompraAcompEntrega(processo)
            End If

            If resultadoExec.Sucesso Then _
                resultadoExec = geradorProcesso.AtualizarFEstoqueDoItemDoProcesso(processo)

            If resultadoExec.Sucesso Then _
                resultadoExec = geradorProcesso.AtualizarHistoricoDTEntregaDoItemDoProcesso(processo.DadosHistoricoDTEntrega, processo.Dados_proc.Num_Proc, usuario)

            If resultadoExec.Sucesso Then _
                resultadoExec = geradorProcesso.GravarParcProcMedicao(processo)

            If resultadoExec.Sucesso Then _
                resultadoExec = geradorProcesso.GravarAcrescimoDescontoMedicao(processo)

            If resultadoExec.Sucesso Then _
                resultadoExec = geradorProcesso.GravarDescontosProcessoPagamento(processo.Dados_proc.Empresa_proc,
                                                                            processo.Dados_proc.Obra_Proc,
                                                                            processo.Dados_proc.Num_Proc,
                                                                            processo.listaAcrescDesc)

            If resultadoExec.Sucesso Then _
                resultadoExec =
                    geradorProcesso.GravarAdiantamentos(processo, processoIntegracao)

            If resultadoExec.Sucesso Then _
                resultadoExec =
                                geradorProcesso.GravarHistoricoProcesso(processo)

            If resultadoExec.Sucesso Then _
                resultadoExec =
                    geradorProcesso.GravarNotFiscProc(processo)

            ' This call does not replace resultadoExec, so it cannot change the returned result.
            If resultadoExec.Sucesso Then _
                geradorProcesso.GerarSequenciaParcelaProcesso(processo)

            ' Each asset gets the new process number before it is inserted. A depreciation entry
            ' is saved only when the asset has a depreciation code, and the method returns as soon
            ' as a save fails.
            If resultadoExec.Sucesso AndAlso processo.Dados_proc.TipoDoc_Proc = Documentos.Patrimonio Then
                Dim repositorioPatrimonio As New GerPatrimonio
                For Each patrimonio In processo.listaPatrimonio
                    patrimonio.NumProc_Pat = processo.Dados_proc.Num_Proc
                    resultadoExec = repositorioPatrimonio.InserirPatrimonio(patrimonio, proximoCodPatrimonio)
                    If Not resultadoExec.Sucesso Then Return resultadoExec

                    If Not String.IsNullOrEmpty(patrimonio.CodDeprec_Pat) Then _
                        resultadoExec = repositorioPatrimonio.GravarPatrimonioDepreciacao(patrimonio.Empresa_Pat,
                                                                                          patrimonio.Obra_Pat,
                                                                                          patrimonio.NumProc_Pat,
                                                                                          patrimonio.ValPrecoUnit_Pat,
                                                                                          0,
                                                                                          patrimonio.CodDeprec_Pat,
                                                                                          processo.DadosProcParam.CasaDecPreco_ProcPar,
                                                                                          processo.Dados_proc.User_Proc,
                                                                                          proximoCodPatrimonio)
                    If Not resultadoExec.Sucesso Then Return resultadoExec
                Next
            End If

            ' The site cash entry needs both the caller's permission and the CaixaObra document
            ' type.
            If podeGravarCaixaObra AndAlso resultadoExec.Sucesso AndAlso processo.Dados_proc.TipoDoc_Proc = Documentos.CaixaObra Then
                resultadoExec = geradorProcesso.GravarCaixaObra(processo)
            End If

            If resultadoExec.Sucesso Then

                'Pego o numero da primeira nota fiscal
                If False = IsNothing(processo.listaNotFiscProc.Find(Function(x) x.NumParc_Proc = 1)) Then _
                                 proximoNumSolNfe = processo.listaNotFiscProc.Find(Function(x) x.NumParc_Proc = 1).NumNfe_Proc

                ' proximoNumSolNfe stays 0 when no invoice belongs to parcel 1. The linked
                ' discounts receive the sum of all parcel values, and this call does not replace
                ' resultadoExec.
                geradorProcesso.GerarDescontoVinculado(processo.ListaProcessoVinculado,
                                                           usuario,
                                                           proximoNumProc,
                                                           processo.ListaParcProc.Sum(Function(x) x.ValorParc_Proc),
                                                           processo,
                                                           proximoNumSolNfe)

            End If

            Return resultadoExec

        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

End Class
