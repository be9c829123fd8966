' Moves VP planning rows that are left unused in a closed month into a later target month, then
' deletes the planning rows whose quantity has dropped to zero and refreshes prices and
' distributed quantities. TransferirVPNaoUtilizada drives the process. It reads the candidate
' rows, picks a target month for each one, and hands the move to VoltaVPInterna or VoltaVPExterna.
' The Monta* builders only append SQL text to a shared ComandosSQLNoQuery, so each batch runs only
' when the caller calls ExecutarComandos. All SQL is built with String.Format: text values have
' single quotes doubled, dates go through MetodosGerais.FormatarDataBD, and doubles go through
' Str.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports System.Text

Partial Public Class GerVP

#Region "Transferir Vp Não Utilizada"


    ''' <summary>
    ''' Returns NVen_vpp for parameter rows in mesSubsequente that match, on NumParcela_vpp,
    ''' TipoPar_vpp and CodFreq_vpp, a parameter row of sale numVenda in mesAnterior. The rows must
    ''' be for the same company, obra, contract and product, must not have a plan code ending in
    ''' "*", and must have a linked PlanVenProd price equal to preco.
    ''' </summary>
    Private Function ConsultarParametroVPMesSubsequenteIgualAoMesAnterior(empresa As Short, obra As String, mesAnterior As Date, mesSubsequente As Date, produto As Integer, contrato As Integer,
                                                       numVenda As Integer, preco As Double) As UAUADODB.Recordset
        Try
            Dim sSql As New StringBuilder
            Dim rsDados As UAUADODB.Recordset = New UAUADODB.Recordset
            Dim sqlClientEntity As SqlClientEntity = New Talledex.UAU.DAL.SqlClientEntity

            ' Placeholders {0}-{5} filter the VpAnt subquery to the earlier month and the given
            ' sale. Placeholders {6}-{11} filter the outer rows to the later month and the price.
            ' If VpAnt returns more than one matching row, an outer row can appear more than once.
            ' Str writes the price with a dot decimal separator whatever the current culture is,
            ' so 12.5 becomes " 12.5".
            sSql.Append(String.Format("SELECT NVen_vpp 
                           FROM VendaPlanejParametro 
                     INNER JOIN PlanVenProd
                             ON Empresa_vpp = Empresa_pv
                            AND Obra_vpp = Obra_pv
                            AND Mes_vpp = Mes_pv
                            AND Prod_vpp = Prod_pv
                            AND Contrato_vpp = Contrato_pv
                            AND Plano_vpp = Plano_pv
                            AND Nven_vpp = NVen_pv
                            AND DataVen_vpp = DtVen_pv
                    INNER JOIN (
                         SELECT NumParcela_vpp, TipoPar_vpp, CodFreq_vpp
                           FROM VendaPlanejParametro
                          WHERE Empresa_vpp = {0}
                            AND Obra_vpp = '{1}'
                            AND Mes_vpp = {2}
                            AND Contrato_vpp = {3}
                            AND RIGHT(Plano_vpp, 1) <> '*'
                            AND Prod_vpp = {4}
                            AND NVen_vpp = {5}) AS VpAnt
                             ON VpAnt.NumParcela_vpp = VendaPlanejParametro.NumParcela_vpp
                            AND VpAnt.TipoPar_vpp = VendaPlanejParametro.TipoPar_vpp
                            AND VpAnt.CodFreq_vpp = VendaPlanejParametro.CodFreq_vpp
                         WHERE Empresa_vpp = {6}
                           AND Obra_vpp = '{7}'
                           AND Mes_vpp = {8}
                           AND Contrato_vpp = {9}
                           AND RIGHT(Plano_vpp, 1) <> '*'
                           AND Prod_vpp = {10}
                           And Preco_pv = {11}",
               empresa, Replace(obra, "'", "''"), MetodosGerais.FormatarDataBD(mesAnterior, False), contrato, produto, numVenda, empresa, Replace(obra, "'", "''"), MetodosGerais.FormatarDataBD(mesSubsequente, False), contrato, produto, Str(preco)))

            ' The query is plain text with no separate parameters, which is why every value is
            ' already embedded and escaped in the string.
            Return sqlClientEntity.LoadSqlRecordset(sSql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            ' The bare Throw rethrows the same exception with its stack trace intact. The
            ' Try/Catch blocks throughout only pass errors up to the caller.
            Throw
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Queues three deletes that share the same eight-value sale key: PlanRecProd, then
    ''' VendaPlanejParametro, then PlanVenProd. Nothing runs until the caller executes cmdSQL.
    ''' </summary>
    Private Sub MontaDeleteVP(mes As Date, produto As Integer, contrato As Integer, dtVenda As Date, plano As String,
                              venda As Integer, obra As String, empresa As Short, cmdSQL As ComandosSQLNoQuery)
        Try
            cmdSQL.AdicionarComando(MontaDeletePlanRecProd(mes, produto, contrato, dtVenda, plano, venda, obra, empresa))
            cmdSQL.AdicionarComando(MontaDeleteVendaPlanejParametro(mes, produto, contrato, dtVenda, plano, venda, obra, empresa))
            cmdSQL.AdicionarComando(MontaDeletePlanVenProd(mes, produto, contrato, dtVenda, plano, venda, obra, empresa))
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Key mapping for PlanRecProd: the sale number goes in Venda_pr and the sale date in DtVen_pr.
    ''' The plan code is quote-escaped like obra.
    ''' </summary>
    Private Function MontaDeletePlanRecProd(mes As Date, produto As Integer, contrato As Integer,
                                            dtVenda As Date, plano As String, venda As Integer, obra As String, empresa As Short) As String
        Try
            Return String.Format("DELETE FROM PlanRecProd
                     WHERE Empresa_pr = {0}
                       AND Obra_pr = '{1}'
                       AND mes_pr = {2}
                       AND prod_pr = {3}
                       AND contrato_pr = {4}
                       AND DtVen_pr =  {5}
                       AND Plano_pr = '{6}'
                       AND Venda_pr = {7} ",
                           empresa, Replace(obra, "'", "''"), MetodosGerais.FormatarDataBD(mes, False), produto, contrato, MetodosGerais.FormatarDataBD(dtVenda, False), Replace(plano, "'", "''"), venda)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Key mapping for VendaPlanejParametro: the sale number goes in Nven_vpp and the sale date in
    ''' DataVen_vpp. The format argument order differs from the PlanRecProd builder, so {6} is the
    ''' sale and {7} the date.
    ''' </summary>
    Private Function MontaDeleteVendaPlanejParametro(mes As Date, produto As Integer, contrato As Integer,
                                           dtVenda As Date, plano As String, venda As Integer, obra As String, empresa As Short) As String
        Try
            Return String.Format("DELETE FROM VendaPlanejParametro
                     WHERE Empresa_vpp = {0}
                       AND Obra_vpp = '{1}'
                       AND Mes_vpp = {2}
                       AND Prod_vpp = {3}
                       AND Contrato_vpp = {4}
                       AND Plano_vpp = '{5}'
                       AND Nven_vpp = {6}
                       AND DataVen_vpp = {7} ",
                           empresa, Replace(obra, "'", "''"), MetodosGerais.FormatarDataBD(mes, False), produto, contrato, Replace(plano, "'", "''"), venda, MetodosGerais.FormatarDataBD(dtVenda, False))

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Queue order matters here. The VendaPlanejParametro and PlanRecProd deletes find their rows
    ''' by joining to PlanVenProd rows with qdade_pv &lt;= 0.001, so they must run before
    ''' PlanVenProd is deleted, or the join would match nothing. PlanProd is adjusted next, and the
    ''' PlanVen rows of the month go last.
    ''' </summary>
    Private Sub MontaDeletePlanejamentoZerado(empresa As Integer, obra As String, mesPv As DateTime, produto As Integer, contrato As Integer, cmdSQL As ComandosSQLNoQuery)
        Try
            cmdSQL.AdicionarComando(MontaDeleteVendaPlanejParametroZerado(empresa, obra, mesPv, produto, contrato))
            cmdSQL.AdicionarComando(MontaDeletePlanRecProdZerado(empresa, obra, mesPv, produto, contrato))
            cmdSQL.AdicionarComando(MontaSqlAjustarPlanProdComPlanVen(empresa, obra, produto, contrato))
            cmdSQL.AdicionarComando(MontaDeletePlanVenProdZerado(empresa, obra, mesPv, produto, contrato))
            cmdSQL.AdicionarComando(MontaDeletePlanVenZerado(empresa, obra, mesPv, produto, contrato))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every parameter row tied to a PlanVenProd row of the given month, product, obra,
    ''' company and contract whose quantity is at most 0.001, across all plans and sale numbers. The
    ''' 0.001 limit treats small residues as zero: 0.0004 is deleted, 0.002 is kept.
    ''' </summary>
    Private Function MontaDeleteVendaPlanejParametroZerado(empresa As Integer, obra As String, mesPv As DateTime, produto As Integer, contrato As Integer) As String
        Try
            Return String.Format("DELETE VendaPlanejParametro 
                      FROM VendaPlanejParametro 
                      INNER JOIN PlanVenProd 
                        ON VendaPlanejParametro.Empresa_vpp = PlanVenProd.Empresa_pv 
                        AND VendaPlanejParametro.Obra_vpp = PlanVenProd.Obra_pv  
                        AND VendaPlanejParametro.Mes_vpp = PlanVenProd.Mes_pv 
                        AND VendaPlanejParametro.Prod_vpp = PlanVenProd.Prod_pv  
                        AND VendaPlanejParametro.Contrato_vpp = PlanVenProd.Contrato_pv  
                        AND VendaPlanejParametro.Plano_vpp = PlanVenProd.Plano_pv  
                        AND VendaPlanejParametro.Nven_vpp = PlanVenProd.NVen_pv  
                        AND VendaPlanejParametro.DataVen_vpp = PlanVenProd.DtVen_pv 
                      WHERE PlanVenProd.qdade_pv <= 0.001 
                        AND PlanVenProd.mes_pv = {0}
                        AND PlanVenProd.prod_PV = {1}
                        AND PlanVenProd.Obra_pv = '{2}'
                        AND PlanVenProd.Empresa_pv = {3}
                        AND PlanVenProd.Contrato_pv = {4}", MetodosGerais.FormatarDataBD(mesPv, False), produto, Replace(obra, "'", "''"), empresa, contrato)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums PlanVen.qdade_plv over all months for each PlanProd key. If the stored QtdeVen_ppl is
    ''' below that sum (Difenca &lt; 0), it is raised to the sum. For example, a stored 100 against
    ''' a sum of 120 gives Difenca -20, so the field becomes 120. A sum of 90 gives +10, so the row
    ''' is left unchanged. The field is never lowered, and a product with no PlanVen rows is
    ''' excluded by the inner join.
    ''' </summary>
    Private Function MontaSqlAjustarPlanProdComPlanVen(empresa As Integer, obra As String, produto As Integer, contrato As Integer) As String
        Try
            Return String.Format(" UPDATE PlanProd SET 
                            PlanProd.QtdeVen_ppl = PlanVenSobrando.qdade_plv 
                        FROM ( 
                                SELECT PlanProd.Empresa_ppl, PlanProd.Obra_ppl, PlanProd.Prod_ppl, PlanProd.Contrato_ppl, PlanProd.QtdeVen_ppl, SUM(PlanVen.qdade_plv)    As qdade_plv, (PlanProd.QtdeVen_ppl - SUM(PlanVen.qdade_plv))       As Difenca 
                                FROM   PlanProd 
                                INNER JOIN PlanVen 
                                    ON  PlanVen.Empresa_plv  = PlanProd.Empresa_ppl 
                                    AND PlanVen.Obra_plv     = PlanProd.Obra_ppl 
                                    AND PlanVen.Prod_plv     = PlanProd.Prod_ppl 
                                    AND PlanVen.Contrato_plv = PlanProd.Contrato_ppl 
                                GROUP BY PlanProd.Empresa_ppl, PlanProd.Obra_ppl, PlanProd.Prod_ppl, PlanProd.Contrato_ppl, PlanProd.QtdeVen_ppl 
                                ) As PlanVenSobrando    
                        INNER JOIN PlanProd 
                            ON  PlanProd.Empresa_ppl  = PlanVenSobrando.Empresa_ppl 
                            AND PlanProd.Obra_ppl     = PlanVenSobrando.Obra_ppl 
                            AND PlanProd.Prod_ppl     = PlanVenSobrando.Prod_ppl 
                            AND PlanProd.Contrato_ppl = PlanVenSobrando.Contrato_ppl
                        WHERE  PlanVenSobrando.Difenca       < 0 
                          AND PlanVenSobrando.Empresa_ppl   = {0}
                          AND PlanVenSobrando.Obra_ppl      = '{1}'
                          AND PlanVenSobrando.Prod_ppl      = {2}
                          AND PlanVenSobrando.Contrato_ppl  = {3}", empresa, Replace(obra, "'", "''"), produto, contrato)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same selection as the VendaPlanejParametro cleanup, but PlanRecProd is matched on its eight
    ''' key columns. It only works while the zeroed PlanVenProd rows still exist.
    ''' </summary>
    Private Function MontaDeletePlanRecProdZerado(empresa As Integer, obra As String, mesPv As DateTime, produto As Integer, contrato As Integer) As String
        Try
            Return String.Format("DELETE PlanRecProd 
                      FROM PlanRecProd 
                      INNER JOIN PlanVenProd 
                        ON PlanRecProd.Plano_pr = PlanVenProd.Plano_pv 
                        AND PlanRecProd.Obra_Pr = PlanVenProd.Obra_pv 
                        AND PlanRecProd.Empresa_Pr = PlanVenProd.Empresa_pv 
                        AND PlanRecProd.DtVen_Pr = PlanVenProd.DtVen_pv 
                        AND PlanRecProd.Venda_pr = PlanVenProd.NVen_pv 
                        AND PlanRecProd.contrato_pr = PlanVenProd.contrato_pv 
                        AND PlanRecProd.prod_pr = PlanVenProd.prod_pv 
                        AND PlanRecProd.mes_pr = PlanVenProd.mes_pv 
                      WHERE PlanVenProd.qdade_pv <= 0.001 
                        AND PlanVenProd.mes_pv = {0}
                        AND PlanVenProd.prod_PV = {1}
                        AND PlanVenProd.Obra_pv = '{2}'
                        AND PlanVenProd.Empresa_pv = {3}
                        AND PlanVenProd.Contrato_pv = {4}", MetodosGerais.FormatarDataBD(mesPv, False), produto, Replace(obra, "'", "''"), empresa, contrato)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes the zeroed PlanVenProd rows themselves. It must stay after the two join-based
    ''' deletes that depend on these rows.
    ''' </summary>
    Private Function MontaDeletePlanVenProdZerado(empresa As Integer, obra As String, mesPv As DateTime, produto As Integer, contrato As Integer) As String
        Try
            Return String.Format("DELETE PlanVenProd 
                      FROM PlanVenProd 
                      WHERE PlanVenProd.qdade_pv <= 0.001
                        AND PlanVenProd.Obra_pv = '{0}'
                        AND PlanVenProd.prod_PV = {1}
                        AND PlanVenProd.Mes_pv = {2}
                        AND PlanVenProd.Empresa_pv = {3}
                        AND PlanVenProd.Contrato_pv = {4}", Replace(obra, "'", "''"), produto, MetodosGerais.FormatarDataBD(mesPv, False), empresa, contrato)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters PlanVen by month, product, obra, company and contract only, with no plan or sale
    ''' key. So every PlanVen row in that slice at or below 0.001 is removed.
    ''' </summary>
    Private Function MontaDeletePlanVenZerado(empresa As Integer, obra As String, mesPv As DateTime, produto As Integer, contrato As Integer) As String
        Try
            Return String.Format(" DELETE From PlanVen 
                      WHERE qdade_plv <= 0.001 
                        AND Obra_plv = '{0}'
                        AND Prod_plv = {1}
                        AND Mes_plv = {2}
                        AND Empresa_plv = {3}
                        AND Contrato_plv = {4}", Replace(obra, "'", "''"), produto, MetodosGerais.FormatarDataBD(mesPv, False), empresa, contrato)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function MontaDeletePlanVenProd(mes As Date, produto As Integer, contrato As Integer, dtVenda As Date, plano As String, venda As Integer, obra As String, empresa As Short) As String
        Try
            Return String.Format("DELETE FROM PlanVenProd
                     WHERE mes_pv = {0}
                       AND Empresa_pv = {1}
                       AND Obra_pv = '{2}'
                       AND prod_pv = {3}
                       AND contrato_pv = {4}
                       AND Plano_pv = '{5}'
                       AND NVen_pv = {6}
                       AND DtVen_pv = {7} ",
                           MetodosGerais.FormatarDataBD(mes, False), empresa, Replace(obra, "'", "''"), produto, contrato, Replace(plano, "'", "''"), venda, MetodosGerais.FormatarDataBD(dtVenda, False))
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Transferir Vp Não Utilizada"

    ''' <summary>
    ''' Reads the closing month's PlanVenProd rows for one company and obra whose QtdeVen_pv is
    ''' exactly 0, with PlanProd's Controle_ppl and dfim_ppl added. Rows with no PlanProd match drop
    ''' out because of the inner join. Sorting by contract and then product sets the order in which
    ''' the caller hands out new sale numbers.
    ''' </summary>
    Public Function ConsultarVPNaoUtilizada(empresa As Short, obra As String, mesFechamento As DateTime) As UAUADODB.Recordset
        Try
            Dim sSql As New StringBuilder
            Dim sqlClientEntity As SqlClientEntity = New Talledex.UAU.DAL.SqlClientEntity
            Dim rsDados As UAUADODB.Recordset = New UAUADODB.Recordset

            sSql.Append(String.Format("Select PlanVenProd.*, PlanProd.Controle_ppl, PlanProd.dfim_ppl 
                            FROM PlanVenProd 
                            INNER JOIN PlanProd 
                                On PlanVenProd.Empresa_pv = PlanProd.Empresa_ppl 
                                And PlanVenProd.Obra_pv = PlanProd.Obra_ppl 
                                And PlanVenProd.Prod_pv = PlanProd.Prod_ppl 
                                AND PlanVenProd.Contrato_pv = PlanProd.Contrato_ppl 
                            WHERE PlanVenProd.Empresa_pv = {0}
                                And PlanVenProd.Obra_pv = '{1}'
                                AND PlanVenProd.QtdeVen_pv = 0 
                                AND PlanVenProd.mes_pv = {2}
                            ORDER BY PlanVenProd.Contrato_pv, PlanVenProd.Prod_pv ", empresa, Replace(obra, "'", "''"), MetodosGerais.FormatarDataBD(mesFechamento, False)))

            Return sqlClientEntity.LoadSqlRecordset(sSql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Transfers each row from ConsultarVPNaoUtilizada into a target month and executes its
    ''' commands before moving to the next row. The closing-month prices and distributed quantities
    ''' are then refreshed even when no row was found. It returns True, and any failure propagates
    ''' to the caller. Commands already executed for earlier rows are not undone here.
    ''' </summary>
    Public Function TransferirVPNaoUtilizada(empresa As Short, obra As String, mesFechamento As Date, mesSubsequente As Date, usuario As String) As Boolean
        Dim rsDados As New UAUADODB.Recordset
        Dim mesSubsequenteAux As Date
        Dim cmdSQL As New ComandosSQLNoQuery
        Dim novaVenda As Integer
        Dim venda As Integer
        Dim gerVolta As New Talledex.UAU.Comp.GerVolta
        Dim msgRetorno As String = ""

        Try
            mesSubsequenteAux = mesFechamento
            rsDados = ConsultarVPNaoUtilizada(empresa, obra, mesFechamento)

            If Not rsDados.EOF Then

                msgRetorno = ""

                Do While Not rsDados.EOF

                    ' The search for a target month restarts from the closing month for every row,
                    ' so one row's result never becomes the next row's starting point.
                    mesSubsequenteAux = mesFechamento

                Do While True
                    ' Each pass moves the candidate forward by the month distance between
                    ' mesFechamento and mesSubsequente. For example, with March closing, April
                    ' subsequent and dfim in June: the candidate starts at April. If
                    ' RealizouFechamento returns True for April, it moves to May. If it returns
                    ' False for May, May is the target.
                    mesSubsequenteAux = mesSubsequenteAux.AddMonths(DateDiff(DateInterval.Month, mesFechamento, Date.Parse(mesSubsequente)))
                    ' Never goes past the product's end month. Once the candidate reaches or
                    ' passes the Dfim_ppl month, the target becomes day 1 of that month, even if
                    ' that month is already closed. The target is computed for each row, from
                    ' that row's own Dfim_ppl.
                    If DateDiff(DateInterval.Month, CDate(rsDados("Dfim_ppl").Value), mesSubsequenteAux) >= 0 Then
                        mesSubsequenteAux = CDate("01/" & CDate(rsDados("Dfim_ppl").Value).ToString("MM/yyyy"))
                        Exit Do
                    End If

                    ' The loop ends at the first candidate for which RealizouFechamento returns
                    ' False. The True argument is passed through unchanged.
                    If Not gerVolta.RealizouFechamento(Talledex.UAU.Comp.GerVolta.TipoVolta.Mes, empresa, obra, mesSubsequenteAux, True) Then
                        Exit Do
                    End If
                Loop

                    ' Appending "" turns a DBNull plan code into an empty string, so Right never
                    ' receives a null. Plan codes ending in "*" go to VoltaVPInterna, which is not
                    ' given the computed target month, and its commands run at once.
                    If Right(rsDados("Plano_pv").Value & "", 1) = "*" Then
                        Call VoltaVPInterna(rsDados, cmdSQL)
                        cmdSQL.ExecutarComandos("VP", False, Nothing)
                    Else

                        ' The target month is passed as day-first text, so RetornarNumVenVP gets
                        ' the month actually chosen, not mesSubsequente.
                        venda = RetornarNumVenVP(rsDados("Empresa_PV").Value, rsDados("Obra_PV").Value, mesSubsequenteAux.ToString("dd/MM/yyyy"), rsDados("Prod_pv").Value, rsDados("contrato_PV").Value)

                        ' novaVenda starts at 0 and is kept across rows, so it takes the higher of
                        ' the returned number and the last number plus one. For example, returns
                        ' of 5, 5 and 9 give 5, 6 and 9. The counter is shared across all
                        ' contracts and products in the run.
                        If novaVenda < venda Then
                            novaVenda = venda
                        Else
                            novaVenda = novaVenda + 1
                        End If

                        ' The row's full Qdade_pv is passed as a Decimal. The fourth argument is
                        ' True only when the product's Controle_ppl equals 2. msgRetorno is the
                        ' same variable for every row.
                        Call VoltaVPExterna(rsDados, True, novaVenda, msgRetorno, CDec(rsDados("Qdade_pv").Value), rsDados("Controle_ppl").Value = 2, mesSubsequenteAux, usuario, cmdSQL)

                        ' The transfer commands run first so that the zero-quantity cleanup queued
                        ' next sees the quantities they leave behind.
                        cmdSQL.ExecutarComandos("VP", False, Nothing)

                        ' The cleanup uses the row's own mes_pv, the closing month, not the target
                        ' month. So only planning left at or below 0.001 in the source month is
                        ' removed.
                        MontaDeletePlanejamentoZerado(rsDados("Empresa_PV").Value, rsDados("Obra_PV").Value, rsDados("mes_pv").Value, rsDados("Prod_pv").Value, rsDados("Contrato_pv").Value, cmdSQL)

                        cmdSQL.ExecutarComandos("VP", False, Nothing)

                    End If

                    rsDados.MoveNext()
                Loop
            End If

            mesSubsequenteAux = mesFechamento
            ' Prices are copied from the closing month's sales after every row has been handled,
            ' so rows created by the transfers are also matched by NumVenda_pv.
            AtualizarValorVPVinculadaMesFechamento(empresa, obra, mesFechamento, cmdSQL)
            cmdSQL.ExecutarComandos("VP", False, Nothing)

            'Atualizar a quantidade distruibuída
            AtualizarQuantidadeDistribuidaMesFechamento(empresa, obra, mesFechamento, cmdSQL)
            ' The quantity update is executed as a separate batch after the price batch.
            cmdSQL.ExecutarComandos("VP", False, Nothing)

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Queues one Preco_pv update for each item that ConsultarVPVinculadaMesFechamento returns. The
    ''' update is keyed by company, obra, sale number, product and contract. It only queues, so the
    ''' caller must execute cmdSQL.
    ''' </summary>
    Private Sub AtualizarValorVPVinculadaMesFechamento(empresa As Short, obra As String, mesFechamento As Date, cmdSQL As ComandosSQLNoQuery)
        Try
            Dim rsVpVinculada As UAUADODB.Recordset = ConsultarVPVinculadaMesFechamento(empresa, obra, mesFechamento)

            While Not rsVpVinculada.EOF
                cmdSQL.AdicionarComando(MontaAtualizarPrecoPlanVenProd(rsVpVinculada("Empresa_itv").Value, rsVpVinculada("Obra_Itv").Value, rsVpVinculada("NumVend_Itv").Value, rsVpVinculada("Produto_Itv").Value, rsVpVinculada("Contrato_Itv").Value, rsVpVinculada("PrecoProc_Itv").Value))
                rsVpVinculada.MoveNext()
            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Queues one quantity update for each row of ConsultarTotalPlanVenProdMesFechamento, passing
    ''' that row's PlanVen key and its TotVen value. Nothing runs here.
    ''' </summary>
    Private Sub AtualizarQuantidadeDistribuidaMesFechamento(empresa As Short, obra As String, mesFechamento As Date, cmdSQL As ComandosSQLNoQuery)
        Try
            Dim rsSomaTotalPlanVenProd As UAUADODB.Recordset
            rsSomaTotalPlanVenProd = ConsultarTotalPlanVenProdMesFechamento(empresa, obra, mesFechamento)

            While Not rsSomaTotalPlanVenProd.EOF
                cmdSQL.AdicionarComando(MontaSqlAtualizarQuantidadePlanVen(mesFechamento, rsSomaTotalPlanVenProd("Prod_plv").Value, rsSomaTotalPlanVenProd("Contrato_plv").Value, rsSomaTotalPlanVenProd("Obra_plv").Value,
                                                                           rsSomaTotalPlanVenProd("Empresa_plv").Value, rsSomaTotalPlanVenProd("TotVen").Value))
                rsSomaTotalPlanVenProd.MoveNext()
            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The match is on NumVenda_pv, not on NVen_pv as the delete builders use. Every PlanVenProd
    ''' row with that sale number, product and contract gets the price, whatever its month. Str
    ''' keeps a dot as the decimal separator.
    ''' </summary>
    Private Function MontaAtualizarPrecoPlanVenProd(empresa As Short, obra As String, numVenda As Integer, produto As Integer, contrato As Integer, preco As Double) As String
        Try
            Return String.Format("UPDATE PlanVenProd
                        SET PlanVenProd.Preco_pv = {0}
                      WHERE PlanVenProd.Empresa_pv = {1}
                        And PlanVenProd.Obra_pv = '{2}'
                        And PlanVenProd.NumVenda_pv = {3}
                        And PlanVenProd.Prod_pv = {4}
                        And PlanVenProd.Contrato_pv = {5}", Str(preco), empresa, Replace(obra, "'", "''"), numVenda, produto, contrato)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the query in two stages. First it takes the UNION of direct sale items and received
    ''' sale items whose sale date falls in the calendar month and year of mesFechamento, so the day
    ''' is ignored: any date in March, for instance, selects all of March. UNION also drops rows
    ''' that are identical in both parts.
    ''' </summary>
    Private Function ConsultarVPVinculadaMesFechamento(empresa As Short, obra As String, mesFechamento As Date) As UAUADODB.Recordset
        Try
            Dim rsDados As New UAUADODB.Recordset
            Dim sSql As String
            Dim sqlClientEntity As Talledex.UAU.DAL.SqlClientEntity = New Talledex.UAU.DAL.SqlClientEntity

            sSql = String.Format("SELECT ItensVenda.Empresa_itv, ItensVenda.Obra_Itv, ItensVenda.NumVend_Itv, 
                           ItensVenda.Produto_Itv, ItensVenda.PrecoProc_Itv, ItensVenda.Contrato_Itv, 
                           Vendas.Data_Ven 
                      FROM Vendas 
                INNER JOIN ItensVenda 
                        ON Vendas.Empresa_ven = ItensVenda.Empresa_itv 
                       AND Vendas.Obra_Ven = ItensVenda.Obra_Itv 
                       AND Vendas.Num_Ven = ItensVenda.NumVend_Itv 
                     WHERE ItensVenda.Empresa_itv = {0}
                       AND ItensVenda.Obra_Itv = '{1}'
                       AND MONTH(Vendas.Data_Ven) =  {2}
                       AND YEAR(Vendas.Data_Ven) = {3}
                       UNION 
                    SELECT ItensRecebidas.Empresa_itr, ItensRecebidas.Obra_Itr, ItensRecebidas.NumVend_Itr, 
                           ItensRecebidas.Produto_Itr, ItensRecebidas.PrecoProc_Itr, ItensRecebidas.Contrato_Itr, 
                           VendasRecebidas.Data_VRec
                      FROM VendasRecebidas 
                INNER JOIN ItensRecebidas 
                        ON VendasRecebidas.Empresa_vrec = ItensRecebidas.Empresa_itr 
                       AND VendasRecebidas.Num_VRec = ItensRecebidas.NumVend_Itr 
                       AND VendasRecebidas.Obra_VRec = ItensRecebidas.Obra_Itr 
                     WHERE ItensRecebidas.Empresa_itr = {4}
                       AND ItensRecebidas.Obra_Itr = '{5}'
                       AND MONTH(VendasRecebidas.Data_VRec) =  {6}
                       AND YEAR(VendasRecebidas.Data_VRec) = {7} ",
                          empresa, Replace(obra, "'", "''"), Month(mesFechamento), Year(mesFechamento), empresa, Replace(obra, "'", "''"), Month(mesFechamento), Year(mesFechamento))

            ' The union becomes the derived table ItensVenda. Its column names come from the first
            ' SELECT, so received items are also read through the _Itv names. Products with
            ' Controle_ppl = 2 are excluded, and items with no PlanProd row fall out of the inner
            ' join.
            sSql = String.Format("SELECT * FROM ( {0} ) AS  ItensVenda 
                  INNER JOIN PlanProd 
                    ON ItensVenda.Empresa_itv = PlanProd.Empresa_ppl 
                    AND ItensVenda.Obra_Itv = PlanProd.Obra_ppl 
                    AND ItensVenda.Produto_Itv = PlanProd.Prod_ppl 
                    AND ItensVenda.Contrato_Itv = PlanProd.Contrato_ppl 
                  WHERE PlanProd.Controle_ppl <> 2 ", sSql)

            rsDados = sqlClientEntity.LoadSqlRecordset(sSql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

            Return rsDados
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
