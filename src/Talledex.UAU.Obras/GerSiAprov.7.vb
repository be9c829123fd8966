' Handles the undo side of SI approval for process items. It deletes SiSaida and ItemProcSi rows
' by a caller-built filter, and it redistributes discount and addition values through
' DistribuirDescontoAcrescimoItemProcesso. It also recomputes the per-item percentages Porc_itsi
' and PorcItem_itsi, and queries ItemProcSi rows with each item's proportional share of its month.
' When a payment-date appropriation moves an installment to another month, it shifts the cost
' between months. It does this by removing the origin month's closing, running
' ApropriacaoDataPagamento's ValidarAlteracao and then EfetivarAlteracao, calling
' EliminarItemProcSIZero, and closing any reopened months again. Several methods read the
' instance's Usuario and MoedaAtiva, so those must be set before calling them.
Imports System.Math

Imports Newtonsoft.Json

Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.CalculoParcelas.Services.Response
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Utils
Imports Talledex.UAU.ContratosObras.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Interfaces
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Reports.Services
Imports Talledex.UAU.Reports.Services.Request
Imports Talledex.UAU.TeldeLin
Imports Talledex.UAU.Obras.Eventos

Imports Talledex.UAU.Aspose
Imports UAUADODB

Imports System.Reflection.Emit
Imports Talledex.UAU.Reports.Services.Enumeradores
Imports Talledex.UAU.Repositorio.Entity
Imports Talledex.UAU.Fiscal

Partial Public Class GerSiAprov

#Region "Funções Desaprovação"

    ''' <summary>
    ''' Deletes SiSaida rows that match an ItemProcSI row on all ten key columns. sqlWhere is
    ''' appended unchanged right after the last ON condition, so it must be complete SQL text with
    ''' its own quoting. It may start with WHERE, or with AND, which extends the join. An empty
    ''' string removes every SiSaida row that has any matching ItemProcSI row.
    ''' </summary>
    Public Sub EliminarSiSaida(ByVal sqlWhere As String)

        Dim itemProcSISaida As Talledex.UAU.DAL.SqlClientEntity = New Talledex.UAU.DAL.SqlClientEntity

        Try

            ' The join needs the ItemProcSI rows to still exist, so this must run before
            ' EliminarItemProcSI with the same filter. In the other order the join finds nothing,
            ' and the SiSaida rows stay.
            itemProcSISaida.ExecuteSql($"DELETE FROM SiSaida
                               FROM Sisaida INNER JOIN ItemProcSi
                               ON  SiSaida.PLMes_sisai = ItemProcSI.PLMes_itsi
                               AND SiSaida.Contrato_sisai = ItemProcSI.Contrato_itsi
                               AND SiSaida.Comp_sisai = ItemProcSI.Comp_itsi
                               AND SiSaida.InsumoPL_sisai = ItemProcSI.InsumoPL_itsi
                               AND SiSaida.InsumoProc_sisai = ItemProcSI.InsumoProc_itsi
                               AND SiSaida.Item_sisai = ItemProcSI.Item_itsi
                               AND SiSaida.Prod_sisai = ItemProcSI.Prod_itsi
                               AND SiSaida.Empresa_sisai = ItemProcSI.Empresa_itsi
                               AND SiSaida.Obra_sisai = ItemProcSI.Obra_itsi
                               AND SiSaida.NumProc_sisai = ItemProcSI.NumProc_itsi {sqlWhere}")

        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace. No cleanup happens here.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes ItemProcSi rows using a filter placed directly after FROM ItemProcSi. An empty
    ''' sqlWhere therefore empties the whole table.
    ''' </summary>
    Public Sub EliminarItemProcSI(ByVal sqlWhere As String)

        Dim itemProcSI As Talledex.UAU.DAL.SqlClientEntity = New Talledex.UAU.DAL.SqlClientEntity

        Try

            itemProcSI.ExecuteSql($"DELETE ItemProcSi 
                                  FROM ItemProcSi {sqlWhere} ")

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Stores usuario and moedaAtiva on this instance before delegating, so they remain set on the
    ''' object after the call returns.
    ''' </summary>
    Public Function DistribuirAcrescDesc(ByVal empresa As Short,
                                            ByVal obra As String,
                                            ByVal processo As Integer,
                                            ByVal moedaAtiva As String,
                                            ByVal usuario As String,
                                            Optional ByVal tipoAcresDesc As Integer = -1,
                                            Optional ByVal valorAcrescVinc As Double = 0,
                                            Optional ByVal valorAnt As Double = 0,
                                            Optional ByVal obraFechaAutomatico As FechamentoAutomatico = FechamentoAutomatico.fecConsultar,
                                            Optional ByVal fechandoMes As Boolean = False,
                                            Optional ByVal processoComApropDataPgto As ProcessoApropDataPagto = ProcessoApropDataPagto.Consultar) As Comp.ResultadoExecucao

        Try
            Me.Usuario = usuario
            Me.MoedaAtiva = moedaAtiva

            ' Passes valorAnt in the slot where DistribuirDesconto passes the original value, and
            ' valorAcrescVinc in the altered-value slot. The parcel date is fixed to an empty
            ' string and the linked discount value to 0.
            Return DistribuirDescontoAcrescimoItemProcesso(empresa, obra, processo, valorAnt, valorAcrescVinc, tipoAcresDesc,
                             obraFechaAutomatico, fechandoMes, "", 0, processoComApropDataPgto)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Works on a fresh GerSiAprov rather than Me, so this instance's Usuario and MoedaAtiva are
    ''' left unchanged. The type is fixed at 1, with no automatic closing and no month closing.
    ''' </summary>
    Public Function DistribuirDesconto(ByVal empresa As Integer,
                                       ByVal obra As String,
                                       ByVal processo As Integer,
                                       ByVal moedaAtiva As String,
                                       ByVal usuario As String,
                                       ByVal valorOriginal As Double,
                                       ByVal valorAlterado As Double,
                                       ByVal dataParcela As Date,
                                       ByVal numeroParcela As Integer) As Comp.ResultadoExecucao

        Dim res As New Comp.ResultadoExecucao
        Dim acoesSi As New GerSiAprov
        Try
            acoesSi.MoedaAtiva = moedaAtiva
            acoesSi.Usuario = usuario
            res = acoesSi.DistribuirDescontoAcrescimoItemProcesso(empresa, obra, processo, valorOriginal, valorAlterado, 1,
                             FechamentoAutomatico.fecConsultar, False, "", 0, ProcessoApropDataPagto.Consultar)

        Catch ex As Exception
            Throw
        End Try

        ' Returns whatever the delegate returned. Exceptions propagate unchanged.
        Return res
    End Function
    ''' <summary>
    ''' Atualiza apenas o percentual do item e da SI
    ''' </summary>
    Public Function AtualizarPercentItemProcSIMes(ByVal empresa As Short,
                                             ByVal obra As String,
                                             ByVal mes As String,
                                             Optional obraComFechamentoAutomatico As FechamentoAutomatico = FechamentoAutomatico.fecConsultar) As Comp.ResultadoExecucao

        Try
            ' Walks every distinct process that has ItemProcSI rows for the given company, obra
            ' and month, and recomputes each one's percentages.
            Dim strSQL As String
            Dim rsItemSI As New Repositorio.ItemProcSI
            Dim resultado As New Comp.ResultadoExecucao
            Dim objObras As New Comp.GerObras
            Dim possuiFechamentoAutomatico As Boolean = False

            ' Starts as success, so a month with no processes returns a successful result.
            resultado.Sucesso = True

            'Busca os item da procSI
            strSQL = "SELECT DISTINCT NumProc_itsi
                 FROM ItemProcSI"
            ' Single quotes in obra are doubled before being embedded in the SQL literal.
            strSQL += $" WHERE Empresa_itsi = {empresa}
                       And Obra_itsi = '{Replace(obra, "'", "''")}'"
            ' mes is parsed with the current culture and then written as MM/dd/yyyy, the literal
            ' format every PLMes_itsi comparison in this file uses.
            strSQL += $" AND PLMes_itsi = '{Date.Parse(mes).ToString("MM/dd/yyyy")}' "
            rsItemSI.loadDefaultView(strSQL)

            ' The automatic-closing flag is looked up once per obra before the loop, and it is
            ' passed to each process as 1 or 0.
            possuiFechamentoAutomatico = objObras.VerificarFechamentoAutomatico(empresa, obra)

            'Percorre os processos encontrados
            While rsItemSI.UAURecordset.EOF = False
                ' Raises a progress event carrying the current position and the total row count,
                ' so a listener can show "n of total".
                _EventosAcoesValue.onExecutarAcao($"Atualizando os percentuais do processo {rsItemSI.UAURecordset.Fields("NumProc_itsi").Value}. {rsItemSI.DefaultView.AbsolutePosition} de {rsItemSI.DefaultView.RecordCount}.", rsItemSI.DefaultView.AbsolutePosition, rsItemSI.DefaultView.RecordCount)

                ' Uses the instance's MoedaAtiva and Usuario, so they must be assigned before this
                ' method runs.
                resultado = AtualizaPorcentItemProcSi(empresa,
                                                      obra,
                                                      rsItemSI.UAURecordset.Fields("NumProc_itsi").Value,
                                                      MoedaAtiva,
                                                      Usuario, False, False, True, 0, If(possuiFechamentoAutomatico, 1, 0), True, False)

                ' Stops at the first failing process. Processes updated earlier in the loop keep
                ' their new percentages.
                If resultado.Sucesso = False Then
                    Return resultado
                End If

                rsItemSI.UAURecordset.MoveNext()
            End While

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Atualiza apenas o percentual do item e da SI
    ''' </summary>
    Public Function AtualizaPorcentItemProcSiPorProcesso(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer) As Comp.ResultadoExecucao

        Dim res As New Comp.ResultadoExecucao
        Dim rs As New Repositorio.ItemProcSI
        Dim projecao As New ProjecaoSI

        ' The loop variables hold one item's quantity, price and computed shares. totalSiCalc is
        ' the denominator shared by every item of the process.
        Dim vQtdItem As Double = 0
        Dim vPrecoItem As Double = 0
        Dim vPorcSi As Double = 0
        Dim vPorcItem As Double = 0
        Dim totalSiCalc As Double = 0
        Dim strSql As String
        Dim possuiApropDtPgto As Boolean = False
        Dim objParcProc As New Comp.GerProcessoPagamento
        Dim objItemSi As New Comp.GerItemProcSI

        Try

            res.Sucesso = True
            ' The payment-date appropriation flag decides both which rows are loaded and which
            ' numerator is used for each share.
            possuiApropDtPgto = VerificarApropDataPagto(empresa, obra, processo)

            'Busca todos os itens do processo
            rs = objItemSi.ConsultarItemProcSiPorProcesso(empresa, obra, processo, possuiApropDtPgto)

            ' The first pass sums TotalSiAp over all rows of the process to get the denominator.
            ' The cursor is then rewound, but only when rows exist.
            totalSiCalc = 0
            'Carrega total mes aprovado
            While rs.UAURecordset.EOF = False
                totalSiCalc += Double.Parse(rs.DefaultView.Fields("TotalSiAp").Value)
                rs.UAURecordset.MoveNext()
            End While
            If rs.RowCount > 0 Then
                rs.UAURecordset.MoveFirst()
            End If

            'Percorre os itens do processo
            With rs
                ' The second pass computes each item's shares and queues one UPDATE per item,
                ' without executing it yet.
                Do While Not .DefaultView.EOF
                    vQtdItem = .Qtde_itsi
                    vPrecoItem = .Preco_itsi

                    ' With payment-date appropriation the numerator is the row's TotalSiAp column.
                    ' Otherwise it is quantity times price, taken from the repository properties.
                    If possuiApropDtPgto Then
                        vPorcSi = Dbl(rs.DefaultView.Fields("TotalSiAp").Value) / totalSiCalc
                    Else
                        ' For example, items worth 100 and 300 give a total of 400, so the items
                        ' get Porc_itsi values of 0.25 and 0.75.
                        vPorcSi = ((vQtdItem * vPrecoItem) / totalSiCalc)
                    End If

                    ' NaN comes from 0/0, when the item and the process total are both zero. It is
                    ' stored as 0.
                    If Double.IsNaN(vPorcSi) Then vPorcSi = 0

                    ''Carrega Percentual item do SI
                    If Double.Parse(rs.DefaultView.Fields("TotalPorItem").Value) = 0 Then
                        ' When TotalPorItem is zero the item receives the full share of 1, which
                        ' also avoids dividing by zero.
                        vPorcItem = 1
                    Else
                        ' For example, a TotalSiAp of 50 against a TotalPorItem of 200 gives a
                        ' PorcItem_itsi of 0.25.
                        If possuiApropDtPgto Then
                            vPorcItem = Dbl(rs.DefaultView.Fields("TotalSiAp").Value) / Double.Parse(rs.DefaultView.Fields("TotalPorItem").Value)
                        Else
                            vPorcItem = Dbl((vQtdItem * vPrecoItem) / Double.Parse(rs.DefaultView.Fields("TotalPorItem").Value))
                        End If
                    End If
                    If Double.IsNaN(vPorcItem) Then vPorcItem = 0

                    'monta o Sql
                    strSql = " UPDATE ItemProcSi SET Porc_itsi = " & Str(vPorcSi) & " , PorcItem_itsi = " & Str(vPorcItem) &
                                        " WHERE Empresa_itsi = " & .DefaultView.Fields("Empresa_itsi").Value &
                                        "    AND NumProc_itsi = " & .DefaultView.Fields("NumProc_itsi").Value &
                                        "    AND Obra_itsi = '" & Replace(CStr(.DefaultView.Fields("Obra_itsi").Value), "'", "''") & "'" &
                                      "    AND InsumoProc_itsi = '" & Replace(CStr(.DefaultView.Fields("InsumoProc_itsi").Value), "'", "''") & "'" &
                                      "    AND Item_itsi = '" & Replace(CStr(.DefaultView.Fields("Item_itsi").Value), "'", "''") & "'" &
                                      "    AND Prod_itsi = " & .DefaultView.Fields("Prod_itsi").Value &
                                      "    AND Contrato_itsi = " & .DefaultView.Fields("Contrato_itsi").Value &
                                      "    AND Comp_itsi = '" & Replace(CStr(.DefaultView.Fields("Comp_itsi").Value), "'", "''") & "'" &
                                      "    AND InsumoPL_itsi = '" & Replace(CStr(.DefaultView.Fields("InsumoPL_itsi").Value), "'", "''") & "'" &
                                      "    AND PLMes_itsi = '" & Format(.DefaultView.Fields("PLMes_itsi").Value, "MM/dd/yyyy") & "'"

                    ' Str writes the percentages with a period as the decimal separator in any
                    ' culture, which keeps the SQL valid. The WHERE clause targets the row by all
                    ' ten key columns, with PLMes in MM/dd/yyyy. Commands are only queued here.
                    projecao.AdicionarComando(strSql)
                    .DefaultView.MoveNext()
                Loop

                ' Runs every queued UPDATE once, after the loop has finished.
                projecao.ExecutarComandos()
            End With

            ' Always reports success. Failures reach the caller only as exceptions.
            Return res

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarItemProcSiPorProcesso(ByVal empresa As Short,
                                                  ByVal obra As String,
                                                  ByVal processo As Integer,
                                                  ByVal mes As String,
                                                  Optional ByVal valorSiCalc As Double = 0,
                                                  Optional ByVal itemProc As String = "") As Repositorio.ItemProcSI

        Dim rs As New Repositorio.ItemProcSI

        Try
            ' Sums item value net of the excluded-installment value for one process and month.
            ' This total is the denominator of each row's share.
            Dim pTotalMes As String = " SELECT SUM((Qtde_itsi * Preco_Itsi) - ValParcelaExcluida_itsi) AS TotalMes
                      FROM ItemProcSi"
            pTotalMes += $" WHERE Empresa_itsi = {empresa}
                      AND Obra_itsi = '{Replace(obra, "'", "''")}'"
            pTotalMes += $" AND NumProc_itsi = {processo}
                      AND PLMes_itsi = '{Format(CDate(mes), "MM/dd/yyyy")}'"

            ' The itemProc filter is added to both the total and the detail query, so shares are
            ' relative to the same subset of items.
            If itemProc <> "" Then
                pTotalMes += String.Format(" AND InsumoProc_itsi = '{0}'", Replace(itemProc, "'", "''"))
            End If

            ' The total is embedded as a scalar subquery. NULLIF and ISNULL turn a zero or missing
            ' total into 1. ValorSiCalc_itsi is the net item value divided by the total, times
            ' valorSiCalc. For example, a net value of 300 over a total of 400, with valorSiCalc
            ' 80, gives 60. With the default valorSiCalc of 0 the column is 0.
            Dim pCalculo As String = $" SELECT Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, Item_itsi, Prod_itsi, Contrato_itsi, Comp_itsi, PlMes_itsi, InsumoPL_itsi, 
                            Qtde_itsi, Preco_itsi, Porc_itsi, ValDesconto_itsi, ValAcrescimo_itsi, ValParcelaExcluida_itsi, PorcItem_itsi, Qtde_itsi * Preco_Itsi AS TotalSiAp,
                            CAST((Qtde_itsi * Preco_Itsi) - ValParcelaExcluida_itsi AS NUMERIC(18,2)) / ISNULL(NULLIF(CAST(({pTotalMes}) AS NUMERIC(18,2)), 0), 1) * {Str(Dbl(valorSiCalc))} AS ValorSiCalc_itsi
                      FROM ItemProcSi"
            pCalculo += $" WHERE Empresa_itsi = {empresa}
                      AND Obra_itsi = '{Replace(obra, "'", "''")}'"
            pCalculo += $" AND NumProc_itsi = {processo}
                      AND PLMes_itsi = '{Format(CDate(mes), "MM/dd/yyyy")}'"

            If itemProc <> "" Then
                pCalculo += String.Format(" AND InsumoProc_itsi = '{0}'", Replace(itemProc, "'", "''"))
            End If

            ' Rows come back in ascending order of excluded-installment value.
            pCalculo += " ORDER BY ValParcelaExcluida_itsi"

            rs.loadDefaultView(pCalculo)

            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads ItemProcSi rows for several processes at once from strChaveProcessos. The key string
    ''' is split by dbo.fn_ListEmpObrNum using a comma into Empresa, Obra and Numero.
    ''' </summary>
    Public Function ConsultarItemProcSiPorProcessos(ByVal strChaveProcessos As String) As Repositorio.ItemProcSI

        Dim _itemProcSi As New Repositorio.ItemProcSI

        Try
            ' DISTINCT over the parsed keys stops a repeated process key from duplicating rows.
            ' OUTER APPLY computes a separate net total for each company, obra, process and month.
            ' PorcSiCalc is each row's share within its own month, with 1 as the denominator when
            ' that total is zero or null. Unlike the single-process query, no value multiplier is
            ' applied.
            Dim sql As String = String.Format("SELECT
	                    ips.Empresa_itsi
                       ,ips.Obra_itsi
                       ,ips.NumProc_itsi
                       ,ips.InsumoProc_itsi
                       ,ips.Item_itsi
                       ,ips.Prod_itsi
                       ,ips.Contrato_itsi
                       ,ips.Comp_itsi
                       ,ips.PlMes_itsi
                       ,ips.InsumoPL_itsi
                       ,ips.Qtde_itsi
                       ,ips.Preco_itsi
                       ,ips.Porc_itsi
                       ,ips.ValDesconto_itsi
                       ,ips.ValAcrescimo_itsi
                       ,ips.ValParcelaExcluida_itsi
                       ,ips.PorcItem_itsi
                       ,ips.Qtde_itsi * ips.Preco_Itsi AS TotalSiAp
                       ,CAST((ips.Qtde_itsi * ips.Preco_Itsi) - ips.ValParcelaExcluida_itsi AS NUMERIC(18, 2)) /
	                    ISNULL(NULLIF(t.TotalMes, 0), 1) AS PorcSiCalc
                    FROM ItemProcSi ips
                     INNER JOIN(SELECT DISTINCT * FROM dbo.fn_ListEmpObrNum('{0}', ',') Processo) AS Processo
                         ON Empresa_itsi = Empresa
                        AND Obra_itsi = Obra
	                    AND NumProc_itsi = Numero
                    OUTER APPLY (SELECT
		                    SUM((Qtde_itsi * Preco_Itsi) - ValParcelaExcluida_itsi) AS TotalMes
	                    FROM ItemProcSi
	                    WHERE Empresa_itsi = ips.Empresa_itsi
	                    AND Obra_itsi = ips.Obra_itsi
	                    AND NumProc_itsi = ips.NumProc_itsi
	                    AND PLMes_itsi = ips.PLMes_itsi) t
                    ORDER BY ips.ValParcelaExcluida_itsi ", Replace(strChaveProcessos, "'", "''"))

            _itemProcSi.loadDefaultView(sql)

            Return _itemProcSi
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Verifica se a parcela é filha de um desconto vinculado, se sim, 
    ''' Busca a parcela pai para atualizar o custo
    ''' </summary>
    Public Sub AjustarCustoApropiacaoDtPgtoProcVincExcluido(ByVal empresa As Short,
                                                           ByVal obra As String,
                                                           ByVal numProc As Integer,
                                                           ByVal numParc As Integer,
                                                           ByVal dtOrigem As String,
                                                           ByVal valProc As Double,
                                                           ByVal moeda As String,
                                                           ByVal usuario As String,
                                                           Optional ByVal executarAtualItemProcSI As Boolean = True)

        ' Moves cost only when the installment has a parent linked discount and the parent is paid
        ' in a different month.
        Dim apropriacoes As New Comp.GerProcessoPagamento
        Dim rsParcPai As New Repositorio.Parc_Proc
        Dim aprop As New ApropriacaoDataPagamento

        Try
            rsParcPai = apropriacoes.ConsultarParcelasPaiDescontoVinculado(empresa, obra, numProc, numParc)

            If rsParcPai.RowCount > 0 Then
                ' Months are compared as MM/yyyy text, so different days within the same month do
                ' not trigger a move.
                If CDate(dtOrigem).ToString("MM/yyyy") <> rsParcPai.DtPagParc_Proc.ToString("MM/yyyy") Then
                    aprop.ProcessoVinculado = True
                    aprop.executarAtualizarItemProcSI = executarAtualItemProcSI
                    ' Both months are passed as the first day of the month. The valProc cost moves
                    ' from the dtOrigem month to the parent's payment month.
                    Dim resAlteracao As Comp.ResultadoExecucao = aprop.ValidarAlteracao(empresa, obra, numProc,
                                    "01/" & CDate(dtOrigem).ToString("MM/yyyy"),
                                    "01/" & rsParcPai.DtPagParc_Proc.ToString("MM/yyyy"),
                                    valProc, True, "", False)
                    ' The change is applied only after validation succeeds. Any failure is turned
                    ' into an exception carrying the result message, rather than being returned.
                    If resAlteracao.Sucesso Then
                        resAlteracao = aprop.EfetivarAlteracao(moeda, usuario, False, False, "")
                    End If
                    If resAlteracao.Sucesso = False Then
                        Throw New Exception(resAlteracao.Mensagem)
                    End If

                    ' Runs only after a successful move, always with a zero installment number and
                    ' an empty text argument.
                    EliminarItemProcSIZero(empresa, obra, numProc, 0, False, "")
                End If
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function AjustarDistribuicaoDescontoVinculadoParaNormal(ByVal empresa As Short,
                                                                   ByVal obra As String,
                                                                   ByVal processo As Integer,
                                                                   ByVal parcela As Integer,
                                                                   ByVal dataParc As String) As Comp.ResultadoExecucao

        Dim resultado As New Comp.ResultadoExecucao
        Dim objParcProc As New Comp.GerProcessoPagamento
        Dim vlrDesconto As Double = Nothing

        Try
            ' Reads the installment's discount and passes it with dataParc to the shared
            ' distribution routine, with zero original and altered values and type 1. That routine
            ' reads this instance's Usuario and MoedaAtiva.
            vlrDesconto = objParcProc.ConsultarDescontoPorParcela(empresa, obra, processo, parcela, 0)
            resultado = DistribuirDescontoAcrescimoItemProcesso(empresa, obra, processo, 0, 0, 1,
                             FechamentoAutomatico.fecConsultar, False, dataParc, vlrDesconto, ProcessoApropDataPagto.Consultar)
        Catch ex As Exception
            Throw
        End Try

        Return resultado

    End Function

    Public Function AjustarCustoApropiacaoDtPgto(ByVal empresa As Short,
                                                 ByVal obra As String,
                                                 ByVal dtOrigem As String,
                                                 ByVal dtDestino As String,
                                                 ByVal procVinc As Boolean,
                                                 ByVal numProc As Integer,
                                                 ByVal numParcelas As String,
                                                 ByVal valProc As Double,
                                                 ByVal moeda As String,
                                                 ByVal usuario As String,
                                                 Optional ByVal executarAtualItemProcSI As Boolean = True,
                                                 Optional ByVal calcularCustoFecharMes As Boolean = False) As Comp.ResultadoExecucao

        Dim resultado As New Comp.ResultadoExecucao
        Dim msg As String
        Dim aprop As New ApropriacaoDataPagamento
        Dim objMes As New GerFechamentoMes

        Try

            ' Defaults to success, so each early exit below reports success with nothing changed.
            resultado.Sucesso = True
            ' AnteciparCusto and VerificarSeEhFatDireto are set before any check, so they apply to
            ' the validation and application steps below.
            aprop.AnteciparCusto = True
            aprop.VerificarSeEhFatDireto = True
            ' When origin and destination fall in the same month, no cost moves, even if the days
            ' differ.
            If CDate(dtOrigem).ToString("MM/yyyy") = CDate(dtDestino).ToString("MM/yyyy") Then
                Return resultado
            End If

            ' Only processes that use appropriation by payment date continue past this point.
            If aprop.ApropriacaoPorDtPagamento(empresa, obra, numProc, True) = False Then
                Return resultado
            End If

            objMes.usuario = usuario

            ' Removes the closing of the origin month, taken as the first of that month, before
            ' any cost is touched. If that fails, the method returns the failure plus an
            ' explanation of the OBVOLTAAUTOMATICO and OBVOLTA permissions.
            Dim paramExcFechamento As ParamExclusaoFechamentoMes = objMes.MontarParamsFechamento(empresa, obra, numProc, "Apropriação por data de Pgto.", usuario, False, CDate(CDate(dtOrigem).ToString("MM/yyyy")))
            resultado = objMes.ExcluiFechamentoMes(paramExcFechamento)

            If resultado.Sucesso = False Then
                resultado.AddMensagem(" ")
                resultado.AddMensagem("O custo atual da parcela está apropriado no mês que está fechado." & vbNewLine &
                                      "Para realizar qualquer atualização nesse custo, será necessário obter permissão de reabertura. " & vbNewLine &
                                      "Com permissão em OBVOLTAAUTOMATICO, o mês será reaberto e fechado automaticamente. Já com permissão em OBVOLTA, o mês será apenas reaberto.")
                Return resultado
            End If

            ' EliminarItemProcSIZerado is switched off because zero items are removed explicitly,
            ' and only after the change succeeds.
            aprop.ProcessoVinculado = procVinc
            aprop.executarAtualizarItemProcSI = executarAtualItemProcSI
            aprop.EliminarItemProcSIZerado = False

            ' calcularCustoFecharMes is passed to both validation and application, so the two
            ' steps use the same cost rule.
            resultado = aprop.ValidarAlteracao(empresa, obra, numProc, "01/" & CDate(dtOrigem).ToString("MM/yyyy"),
                                            "01/" & CDate(dtDestino).ToString("MM/yyyy"), valProc, True, numParcelas, calcularCustoFecharMes)

            If resultado.Sucesso Then
                resultado = aprop.EfetivarAlteracao(moeda, usuario, False, calcularCustoFecharMes, "01/" & CDate(dtOrigem).ToString("MM/yyyy"))
            End If

            ' On failure, any months reopened earlier are closed again. The closing error, if
            ' there is one, is appended. All messages are then replaced with a single message that
            ' still includes the original failure text.
            If resultado.Sucesso = False Then
                msg = "Data de prorrogação da parcela " & numParcelas & " Do processo " & numProc & ", Obra " & obra & " não foi alterada." & resultado.Mensagem
                ' Count is used as a Boolean, so any reopened month counts as true.
                If objMes.PossuiMesObraFechado AndAlso objMes.ListSIMesReaberto.Count Then
                    Dim resRefechar As Comp.ResultadoExecucao = objMes.FecharMesesReabertos()
                    If resRefechar.Sucesso = False Then
                        msg &= vbNewLine & "Não foi possível refechar o mês automaticamente. " & vbNewLine & vbNewLine & resRefechar.Mensagem
                    End If
                End If
                resultado.LimparMensagem()
                resultado.AddMensagem(msg)
                Return resultado
            End If

            EliminarItemProcSIZero(empresa, obra, numProc, 0, False, "")

            ' After success, months that were reopened are closed again. If closing fails, only
            ' that error is returned.
            If objMes.PossuiMesObraFechado Then

                If objMes.ListSIMesReaberto.Count Then
                    resultado = objMes.FecharMesesReabertos()
                    If resultado.Sucesso = False Then
                        msg = "Não foi possível refechar o mês automaticamente. " & vbNewLine & vbNewLine & resultado.Mensagem

                        resultado.LimparMensagem()
                        resultado.Mensagem = msg
                        Return resultado
                    End If
                End If

                ' When a closed month was involved, the result becomes informational (Tipo 1) and
                ' carries the closing parameters' MensagemRetorno. Otherwise the result of
                ' EfetivarAlteracao is returned as it is.
                resultado.LimparMensagem()
                resultado.Tipo = 1
                resultado.Mensagem = paramExcFechamento.MensagemRetorno
                resultado.Sucesso = True

            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
