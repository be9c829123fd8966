' Adjusts cost appropriation by payment date for a process's ItemProcSI items. It zeroes item
' prices in months with no payment activity, and redistributes discounts and surcharges across the
' items month by month. It also records links between processes, looks up a linked process of type
' 4, and splits an advance total that exceeds an item's price. The two AtualizarAcrescDesc
' functions follow the same order of calls: check the appropriation mode, switch to the parent
' process when the class flag _ProcessoVinculado is set, zero existing discounts and surcharges,
' redistribute them per grouped installment, optionally drop zero-priced items, then recompute
' percentages. State shared through class fields includes that flag, _eliminarItemProcSIZerado,
' _listaDestino and a per-month cache of discount and surcharge values.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio.Co
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Helpers.Sistema.UAUInfra

Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.Repositorio.Fis
Imports Talledex.UAU.DAL.Fis
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.Helpers.ExtensionMethods

Partial Public Class ApropriacaoDataPagamento

#Region "normal"

    ''' <summary>
    ''' Zeroes Preco_itsi on the process's items whose PLMes month has no payment activity. Activity
    ''' means installments in Parc_Proc with StatusParc_proc other than 2, or ContasPagas rows by
    ''' emission date. The same sources are also searched for every process linked through ProcVinc,
    ''' where linked ContasPagas rows of TipoProc_Pag 4 are excluded. Only items with a nonzero
    ''' price and zero discount, surcharge and excluded-installment values are touched.
    ''' </summary>
    Public Sub AjustarItemProcSIForaDoDesembolso(empresa As Short, obra As String, processo As Integer)
        Dim entesql As New SqlClientEntity, sqlexec As String = String.Empty

        Try
            ' Months are compared as text keys built without zero padding, so 2024-03-15 becomes
            ' '01/3/2024'. Both sides of NOT IN use the same format, so the match is consistent.
            ' Only obra is quote-escaped; empresa and processo are numeric and are formatted
            ' directly into the statement.
            sqlexec = String.Format("UPDATE ItemProcSI 
                    SET Preco_itsi = 0
                    WHERE Empresa_itsi = {0}
                    AND Obra_itsi = '{1}'
                    AND NumProc_itsi = {2}
                    AND Preco_itsi <> 0 AND (ValDesconto_itsi = 0 AND ValAcrescimo_itsi = 0 AND ValParcelaExcluida_itsi = 0)
                    AND '01/' + CAST(MONTH(PLMes_itsi) AS VARCHAR) + '/' +  CAST(YEAR(PLMes_itsi) AS VARCHAR) NOT IN 
							                    (SELECT '01/' + CAST(MONTH(Parc_Proc.DtPagParc_Proc) AS VARCHAR) + '/' +  CAST(YEAR(Parc_Proc.DtPagParc_Proc) AS VARCHAR) DtPagParc_Proc
								                                FROM Parc_Proc 
									                                WHERE Empresa_proc = Empresa_itsi
									 	                            AND Obra_Proc = Obra_itsi
									                                AND Num_Proc = NumProc_itsi
									                                AND StatusParc_proc <> 2
									                                GROUP BY DtPagParc_Proc
									                                UNION ALL
									                                SELECT '01/' + CAST(MONTH(DataEmissao_Pag) AS VARCHAR) + '/' +  CAST(YEAR(DataEmissao_Pag) AS VARCHAR) DtPagParc_Proc
									                                FROM ContasPagas
									                                WHERE Empresa_pag = Empresa_itsi
									                                AND ObraProc_pag = Obra_itsi
									                                AND NumProc_pag = NumProc_itsi
									                                GROUP BY DataEmissao_Pag
									                                UNION ALL
                                                                    SELECT '01/' + CAST(MONTH(Parc_Proc.DtPagParc_Proc) AS VARCHAR) + '/' +  CAST(YEAR(Parc_Proc.DtPagParc_Proc) AS VARCHAR) DtPagParc_Proc
								                                FROM Parc_Proc 
									                                WHERE Empresa_proc = Empresa_itsi
									 	                            AND Obra_Proc = Obra_itsi
									                                AND Num_Proc IN (SELECT NumProcVinc_PrVinc 
									                                                    FROM ProcVinc 
									                                                    WHERE ProcVinc.Empresa_PrVinc = Empresa_itsi
									                                                    AND ProcVinc.Obra_PrVinc = Obra_itsi
									                                                    AND ProcVinc.NumProc_PrVinc = NumProc_itsi)
									                                AND StatusParc_proc <> 2
									                                GROUP BY DtPagParc_Proc
										                                UNION ALL 
									                                SELECT '01/' + CAST(MONTH(DataEmissao_Pag) AS VARCHAR) + '/' +  CAST(YEAR(DataEmissao_Pag) AS VARCHAR) DtPagParc_Proc
									                                FROM ContasPagas
									                                WHERE Empresa_pag = Empresa_itsi
									                                AND ObraProc_pag = Obra_itsi
                                                                    AND ContasPagas.TipoProc_Pag <> 4
									                                AND NumProc_pag IN (SELECT NumProcVinc_PrVinc 
									                                                    FROM ProcVinc 
									                                                    WHERE ProcVinc.Empresa_PrVinc = Empresa_itsi
									                                                    AND ProcVinc.Obra_PrVinc = Obra_itsi
									                                                    AND ProcVinc.NumProc_PrVinc = NumProc_itsi)
									                                GROUP BY NumProc_Pag, DataEmissao_Pag)", empresa, Replace(obra, "'", "''"), processo)
            entesql.ExecuteSql(sqlexec)
        Catch ex As Exception
            ' A bare Throw re-raises the exception with its original stack trace, leaving the
            ' caller to handle the failure.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills the per-month cache with the discount and surcharge totals found for the month's
    ''' links. The query runs only when no entry exists yet for that exact DateTime, so repeated
    ''' calls for the same month add no duplicates. Item1 of the returned tuple is stored as the
    ''' discount and Item2 as the surcharge.
    ''' </summary>
    Private Sub AddValoresDescontoNasSIsSemRegistroDescontoPorMes(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, mes As DateTime)

        Try

            Dim tuple As Tuple(Of Double, Double)

            Dim vinculoNoDetalheDescontoEAcrescimoSI = New GerProcessoPagamento

            If _valoresDescontoNasSIsSemRegistroDescontoPorMes.FindIndex(Function(o) o.mes = mes) = -1 Then
                tuple = vinculoNoDetalheDescontoEAcrescimoSI.ConsultarValorDeDescontosEAcrescimosPorVinculoNoMes(empresa, obra, processo, mes)
                Me._valoresDescontoNasSIsSemRegistroDescontoPorMes.Add(New ValorDescontoEAcrescimoDasSIsPorMes With {.mes = mes, .valorDesconto = tuple.Item1, .valorAcrescimo = tuple.Item2})
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Rebuilds the discount and surcharge distribution for all months of the process. The result
    ''' reports Sucesso True both when the work completes and when the process is not appropriated
    ''' by payment date. Failures propagate to the caller as exceptions rather than as Sucesso
    ''' False.
    ''' </summary>
    Public Function AtualizarAcrescDescApropDataPagamento(
        empresa As Short, obra As String, processo As Integer, moedaAtiva As String, usuarioLog As String) As ResultadoExecucao
        Try

            Dim resultado As New ResultadoExecucao
            resultado.Sucesso = False

            Dim acrescDescProc As AcrescDesc_Proc
            Dim GerProcPag As New GerProcessoPagamento
            Dim GerSiAprov As New GerSiAprov
            Dim processoPai As Integer

            _EventosAcoesValue.onExecutarAcao("Apropriação por data de pagamento: concluíndo ajuste de custo ... ")

            ' When the process is not appropriated by payment date, there is nothing to adjust,
            ' and the function returns early as a success.
            If ApropriacaoPorDtPagamento(empresa, obra, processo, True) = False Then
                resultado.Sucesso = True
                Return resultado
            End If

            ' For linked processes the work is done on the parent. When BuscarProcessoPai returns
            ' 0, the original process number is kept.
            If _ProcessoVinculado Then
                processoPai = GerSiAprov.BuscarProcessoPai(empresa, obra, processo)
                If processoPai <> 0 Then
                    processo = processoPai
                End If
            End If

            ' The user and currency are set on the GerSiAprov instance before any of its calls in
            ' this method.
            GerSiAprov.Usuario = usuarioLog
            GerSiAprov.MoedaAtiva = moedaAtiva
            ' Existing values are zeroed before redistribution so amounts are not added on top of
            ' earlier ones. The month-restricted variant below passes a month list in this
            ' argument.
            GerSiAprov.ZerarDescontosEAcrescimosDasSIs(empresa, obra, processo, "")

            acrescDescProc = GerProcPag.ConsultarAcrescDescNormalAgrupadoPorParcela(empresa, obra, processo, False, "")

            ' Each grouped row passes its Tipo_acd, its Valor_acd and its month as "01/MM/yyyy".
            ' For example, DtPagParc_proc 2024-03-15 yields "01/03/2024".
            Do While acrescDescProc.DefaultView.EOF = False

                GerSiAprov.DistribuirDescontoAcrescimoItemProcesso(
                        empresa,
                        obra,
                        processo,
                        0,
                        0,
                        acrescDescProc.Tipo_acd,
                        GerSiAprov.FechamentoAutomatico.fecConsultar,
                        False,
                        "01/" + CDate(acrescDescProc.DefaultView.Fields("DtPagParc_proc").Value).ToString("MM/yyyy"),
                        acrescDescProc.Valor_acd,
                        GerSiAprov.ProcessoApropDataPagto.Consultar)

                ' Without advancing, the EOF test would never change and the loop would not end.
                acrescDescProc.DefaultView.MoveNext()
            Loop

            ' Dropping zero-priced items is optional and governed by a class-level flag.
            If _eliminarItemProcSIZerado Then
                GerSiAprov.EliminarItemProcSIZero(empresa, obra, processo, 0, True, "")
            End If

            ' Percentages are recomputed last, after every discount and surcharge has been
            ' distributed and zeroed items have possibly been removed.
            GerSiAprov.AtualizaPorcentItemProcSi(empresa, obra, processo, moedaAtiva, usuarioLog, False, False, False, 0, GerSiAprov.FechamentoAutomatico.fecConsultar, False, False)

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same flow as the full version, but the zeroing and the grouped query are restricted to the
    ''' origin and destination months. The user is always taken from ContextoSeguranca.UsuarioUAU.
    ''' </summary>
    Public Function AtualizarAcrescDescApropDataPagPorMesDestinoeOrigem(
        empresa As Short, obra As String, processo As Integer, moedaAtiva As String, mesOrigem As Date, mesDestiono As Date) As ResultadoExecucao
        Try

            Dim resultado As New ResultadoExecucao
            Dim acrescDescProc As AcrescDesc_Proc
            Dim GerProcPag As New GerProcessoPagamento
            Dim GerSiAprov As New GerSiAprov
            Dim processoPai As Integer

            _EventosAcoesValue.onExecutarAcao("Apropriação por data de pagamento: concluíndo ajuste de custo ... ")

            resultado.Sucesso = False

            If ApropriacaoPorDtPagamento(empresa, obra, processo, True) = False Then
                resultado.Sucesso = True
                Return resultado
            End If

            If _ProcessoVinculado Then

                processoPai = GerSiAprov.BuscarProcessoPai(empresa, obra, processo)

                If processoPai <> 0 Then
                    processo = processoPai
                End If

            End If

            GerSiAprov.Usuario = ContextoSeguranca.UsuarioUAU
            GerSiAprov.MoedaAtiva = moedaAtiva

            ' Builds "origem,destino" from the two dates, each formatted by FormatarDataBD. Both
            ' the zeroing call and the query receive this same string, so they act on the same
            ' months.
            Dim auxMeses = String.Format("{0},{1}", FormatarDataBD(mesOrigem, False), FormatarDataBD(mesDestiono, False))

            GerSiAprov.ZerarDescontosEAcrescimosDasSIs(empresa, obra, processo, auxMeses)

            acrescDescProc = GerProcPag.ConsultarAcrescDescNormalAgrupadoPorParcela(empresa, obra, processo, False, auxMeses)


            If Not acrescDescProc.DefaultView.EOF Then

                Do While acrescDescProc.DefaultView.EOF = False

                    GerSiAprov.DistribuirDescontoAcrescimoItemProcesso(
                            empresa,
                            obra,
                            processo,
                            0,
                            0,
                            acrescDescProc.Tipo_acd,
                            GerSiAprov.FechamentoAutomatico.fecConsultar,
                            False,
                            "01/" + CDate(acrescDescProc.DefaultView.Fields("DtPagParc_proc").Value).ToString("MM/yyyy"),
                            acrescDescProc.Valor_acd,
                            GerSiAprov.ProcessoApropDataPagto.Consultar)

                    acrescDescProc.DefaultView.MoveNext()
                Loop

            End If


            ' This is the same elimination call as in the full version; it does not receive the
            ' month list.
            If _eliminarItemProcSIZerado Then
                GerSiAprov.EliminarItemProcSIZero(empresa, obra, processo, 0, True, "")
            End If

            GerSiAprov.AtualizaPorcentItemProcSi(empresa, obra, processo, moedaAtiva, ContextoSeguranca.UsuarioUAU, False, False, False, 0, GerSiAprov.FechamentoAutomatico.fecConsultar, False, False)

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "desatualizado"

    ''' <summary>
    ''' Inserts one ProcVinc row linking the given item key of the process to the process numbered
    ''' numeroprocvinc. The key covers input, item, contract, product, service, planned input and
    ''' month.
    ''' </summary>
    Private Sub CriarProcessoVinculado(ByVal empresa As Short, _
                                                  ByVal obra As String, _
                                                  ByVal processo As Integer, _
                                                  ByVal insumoprocesso As String, _
                                                  ByVal item As String, _
                                                  ByVal contrato As Integer, _
                                                  ByVal produto As Integer, _
                                                  ByVal servico As String, _
                                                  ByVal insumo As String, _
                                                  ByVal mes As DateTime, _
                                                  ByVal numeroprocvinc As Integer)
        Dim procvinc As New ProcVinc, procvincinfo As New ProcVincInfo
        Try

            procvincinfo.Empresa_PrVinc = empresa
            procvincinfo.Obra_PrVinc = obra
            procvincinfo.NumProc_PrVinc = processo
            procvincinfo.InsumoProc_PrVinc = insumoprocesso
            procvincinfo.Item_PrVinc = item
            procvincinfo.Contrato_PrVinc = contrato
            procvincinfo.Prod_PrVinc = produto
            procvincinfo.Comp_PrVinc = servico
            procvincinfo.InsumoPL_PrVinc = insumo
            procvincinfo.PLMes_PrVinc = mes
            procvincinfo.NumProcVinc_PrVinc = numeroprocvinc
            procvinc.Insert(procvincinfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Creates one link for each child process returned by ConsultarAcrescDescProcFilho for this
    ''' process, all sharing the same item key. The work is delegated row by row to the overload
    ''' that takes NumProcFilho_Acd.
    ''' </summary>
    Private Sub CriarProcessoVinculado(ByVal empresa As Short, _
                                        ByVal obra As String, _
                                        ByVal processo As Integer, _
                                        ByVal insumoprocesso As String, _
                                        ByVal item As String, _
                                        ByVal contrato As Integer, _
                                        ByVal produto As Integer, _
                                        ByVal servico As String, _
                                        ByVal insumo As String, _
                                        ByVal mes As DateTime)
        Dim acrDescProc As New AcrescDesc_Proc
        Dim GerProcPag As New GerProcessoPagamento
        Try

            acrDescProc = GerProcPag.ConsultarAcrescDescProcFilho(empresa, obra, processo)

            Do While acrDescProc.DefaultView.EOF = False
                CriarProcessoVinculado(empresa, obra, processo, insumoprocesso, item, _
                                        contrato, produto, servico, insumo, mes, _
                                        acrDescProc.NumProcFilho_Acd)
                ' The loop's exit test reads DefaultView.EOF while advancing is done through the
                ' entity's own MoveNext.
                acrDescProc.MoveNext()
            Loop

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the number of a process linked to this one whose vwDadosProc type is 4. With several
    ''' matches, the value comes from the current, first row. With no match, Return Nothing on an
    ''' Integer yields 0.
    ''' </summary>
    Public Function ConsultarProcessoVinculadoFrete(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer) As Integer
        Dim prVinc As New ProcVinc


        Try

            prVinc.loadDefaultView(String.Format("SELECT pv.NumProcVinc_PrVinc 
                                            From vwDadosProc As vdp
                                           INNER JOIN ProcVinc AS pv
                                              ON vdp.Empresa_dproc = pv.Empresa_PrVinc
                                             AND vdp.Obra_dproc = pv.Obra_PrVinc
                                             AND vdp.NumProc_dproc = pv.NumProcVinc_PrVinc
                                           WHERE PV.Empresa_PrVinc = {0}
                                             AND pv.Obra_PrVinc = '{1}'
                                             AND pv.NumProc_PrVinc = {2}
                                             AND vdp.TipoProc_dproc = 4", empresa, Replace(obra, "'", "''"), processo))

            If prVinc.RowCount > 0 Then
                Return prVinc.NumProcVinc_PrVinc
            Else
                Return Nothing
            End If


        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Efetivar adiantamento
    ''' </summary>
    Public Sub EfetivarAlteracaoAdiantamento(ByVal vinculoOrigem As ItemProcSIInfo)
        ' Loads the advance rows for the origin process and keeps those matching the origin item's
        ' key. When their total exceeds the item's price, it cuts each row by its proportional
        ' share of the excess and hands that share to matching destination items. Example: rows 60
        ' and 40 against price 70 give an excess of 30 and a fraction of 0.3, so the rows drop by
        ' 18 and 12, to 42 and 28.
        Dim siPendInfo As SiPendInfo
        Dim adcontsi As New AdContSi
        Dim vlrFinal As Double
        Dim met As New GerContratos
        Dim SiAprovadas As New GerSiAprovada
        Dim resto As Double
        Dim valorAdCont As Double
        Dim fraacao As Double
        Dim valoraux As Double
        Try

            adcontsi = met.ConsultarAdContSiPorProcesso(vinculoOrigem.Empresa_itsi, vinculoOrigem.Obra_itsi, vinculoOrigem.NumProc_itsi)

            ' With no advance rows for the process there is nothing to split.
            If adcontsi.RowCount = 0 Then
                Return
            End If

            ' The filter narrows the rows to the origin item's full key, including its month.
            ' PLMes_itsi is inserted through its default string conversion.
            adcontsi.Filter = String.Format("InsumoProc_adsi = '{0}' AND Prod_adsi = {1} AND Contrato_adsi = {2} AND Item_adsi = '{3}' AND 
                                        Comp_adsi = '{4}' AND InsumoPL_adsi = '{5}' AND PLMes_adsi = '{6}'", _
                                        vinculoOrigem.InsumoProc_itsi, _
                                        vinculoOrigem.Prod_itsi, _
                                        vinculoOrigem.Contrato_itsi, _
                                        vinculoOrigem.Item_itsi, _
                                        vinculoOrigem.Comp_itsi, _
                                        vinculoOrigem.InsumoPL_itsi, _
                                        vinculoOrigem.PLMes_itsi)

            ' Sums the filtered prices. The cursor is then rewound so the rows can be walked
            ' again.
            Do While adcontsi.UAURecordset.EOF = False
                valorAdCont += adcontsi.Preco_AdSi
                adcontsi.UAURecordset.MoveNext()
            Loop

            If adcontsi.UAURecordset.RecordCount <> 0 Then
                adcontsi.UAURecordset.MoveFirst()
            End If

            ' resto stays 0 unless the advance total is greater than the item price. In that case
            ' the fraction is 0 and the rows keep their prices.
            If valorAdCont > vinculoOrigem.Preco_itsi Then
                resto = valorAdCont - vinculoOrigem.Preco_itsi
            End If

            ' If the filter leaves no rows, valorAdCont is 0 and the division gives NaN, but the
            ' following loop never runs.
            fraacao = (resto / valorAdCont)

            Do While adcontsi.UAURecordset.EOF = False
                ' The share is rounded to two places; valoraux holds the part lost to rounding. A
                ' leftover of at least 0.01 is folded back into the share, and so is a last row
                ' whose rounded leftover reaches 0.01. Last row means AbsolutePosition equals
                ' RecordCount.
                resto = ArredN((fraacao * adcontsi.Preco_AdSi), 2)
                valoraux = CDbl(CDec(fraacao * adcontsi.Preco_AdSi) - CDec(resto))
                If (Math.Abs(valoraux) >= 0.01 Or (adcontsi.UAURecordset.RecordCount = adcontsi.UAURecordset.AbsolutePosition And Math.Abs(Math.Round(valoraux, 2, MidpointRounding.AwayFromZero)) >= 0.01)) Then
                    resto = ArredN(resto + valoraux, 2)
                    valoraux = CDbl(CDec(valoraux) - CDec((ArredN(valoraux, 2))))
                End If
                ' The row keeps its amount minus its share. From here resto means what is still to
                ' be placed on destinations.
                adcontsi.Preco_AdSi = CDbl(CDec(adcontsi.Preco_AdSi) - CDec(resto))
                'se possuir si destino
                If _listaDestino IsNot Nothing AndAlso _listaDestino.Count > 0 Then
                    ' Destinations are matched on product, item, contract, service and both input
                    ' codes, but not on month. Matching items from any month therefore qualify.
                    Dim lista As List(Of ItemProcSIInfo) = _listaDestino.FindAll(Function(o) o.Prod_itsi = vinculoOrigem.Prod_itsi And _
                                                                                                o.Item_itsi = vinculoOrigem.Item_itsi And _
                                                                                                o.Contrato_itsi = vinculoOrigem.Contrato_itsi And _
                                                                                                o.Comp_itsi = vinculoOrigem.Comp_itsi And _
                                                                                                o.InsumoProc_itsi = vinculoOrigem.InsumoProc_itsi And _
                                                                                                o.InsumoPL_itsi = vinculoOrigem.InsumoPL_itsi)
                    For Each item As ItemProcSIInfo In lista

                        ' Looks up any advance the destination already holds for the same
                        ' contract, advance and contract item. Its amount limits how much more it
                        ' can take.
                        Dim AdCont As AdContSi = met.ConsultarChaveAdcontSiPorSiVinculadoItemContrato(
                            item.Empresa_itsi,
                            item.Obra_itsi,
                            adcontsi.NumContrato_AdSi,
                            adcontsi.NumAd_AdSi,
                            adcontsi.ItemCont_AdSi,
                            item.Prod_itsi,
                            item.Contrato_itsi,
                            item.Item_itsi,
                            item.Comp_itsi,
                            item.InsumoPL_itsi,
                            item.InsumoProc_itsi,
                            item.PLMes_itsi)

                        ' A destination takes at most its price, minus any existing advance.
                        ' Example: resto 18 against a price of 10 with no advance gives 10,
                        ' leaving 8. Then 8 against a price of 20 holding 5 gives 8, since 5+8
                        ' does not exceed 20.
                        If AdCont.RowCount = 0 Then
                            If resto > item.Preco_itsi Then
                                vlrFinal = item.Preco_itsi
                                resto -= item.Preco_itsi
                            Else
                                vlrFinal = resto
                                resto = 0
                            End If
                        Else
                            If (AdCont.Preco_AdSi + resto > item.Preco_itsi) Then
                                vlrFinal = item.Preco_itsi - AdCont.Preco_AdSi
                                resto -= vlrFinal
                            Else
                                vlrFinal = resto
                                resto = 0
                            End If
                        End If

                        siPendInfo = New SiPendInfo With {
                            .Empresa_si = item.Empresa_itsi,
                            .Obra_si = item.Obra_itsi,
                            .Prod_si = item.Prod_itsi,
                            .Contrato_si = item.Contrato_itsi,
                            .Item_si = item.Item_itsi,
                            .Comp_si = item.Comp_itsi,
                            .Ins_si = item.InsumoPL_itsi,
                            .PlMes_si = item.PLMes_itsi}

                        SiAprovadas.TransferirSIAdiantamento(vinculoOrigem, siPendInfo, vlrFinal, ContextoSeguranca.UsuarioUAU, 0)
                        ' Once the whole share is placed, the remaining destinations are skipped.
                        If resto = 0 Then
                            Exit For
                        End If
                    Next
                End If

                adcontsi.UAURecordset.MoveNext()
            Loop

            ' Clearing the filter restores every row of the process to the recordset.
            adcontsi.Filter = ""

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

End Class
