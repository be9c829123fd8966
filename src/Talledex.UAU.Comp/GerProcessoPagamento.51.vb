' Reads and adjusts the money figures of payment processes in three areas: contract advances tied
' to a process, additions and discounts on installments with automatic readjustment, and the
' difference value kept when processes of one purchase order are regrouped. Each method builds SQL
' text with String.Format or concatenation, reads through loadDefaultView or LoadSqlRecordset into
' ADODB-style recordsets, and writes through ExecuteSql or helper managers.
' AjustaProcAdiant_DescAcres starts from the per-contract totals of
' ConsultarValoresProcessoAdiantamentoContrato and hands its writes to GerContratos and GerAnexo.
' ConsultarParcelasReajusteAutomatico splices in the date clause from
' RetornaFiltroPeriodoAcrescimoAutomatico, and CalcularValDifReagruparProcessos normalises its
' process list with FormatarListaNumerica. Every Catch rethrows unchanged.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerProcessoPagamento

#Region "Adiantamento Contrato"

    ''' <summary>
    ''' Returns one row per contract with four columns: the advance share of the process (Valor),
    ''' the process net value (ValorProc), the contract, and TotalAdCont, the sum of Total_AdCont
    ''' over all advances of the process, which is the same on every row. The UNION ALL adds open
    ''' installments (status other than 2, net of additions and discounts) to paid amounts from
    ''' ContasPagas. For example, Valor_AdCont 30 on an installment of 1000 + 50 - 20 gives Valor
    ''' 309.00 and ValorProc 1030.00.
    ''' </summary>
    Public Function ConsultarValoresProcessoAdiantamentoContrato(ByVal empresa As Short,
                                                                  ByVal obra As String,
                                                                  ByVal processo As Integer) As AdiantamentoContrato
        Dim adiantamentoContrato As New AdiantamentoContrato()

        Dim sql As String = String.Empty
        Try
            ' Doubling each apostrophe keeps obra inside its quoted SQL literal; empresa and
            ' processo are numeric and go in as they are.
            obra = Replace(obra, "'", "''")
            ' The twelve placeholders take the same empresa, obra, processo triple four times,
            ' once for each WHERE clause. The inner halves group by contract and advance number,
            ' and the outer query sums those rows per contract.
            sql = String.Format(" SELECT SUM(valor) valor, 
		                    SUM(ValorProc) ValorProc, 
		                    Contrato, 
		                    TotalAdCont 
                     FROM (  SELECT CAST(SUM((Valor_AdCont / 100) * ((ValorParc_Proc + AcrescParc_Proc) - DescParc_Proc)) AS NUMERIC(18, 2)) AS Valor, 
				                    CAST(SUM(((ValorParc_Proc + AcrescParc_Proc) - DescParc_Proc)) AS NUMERIC(18, 2)) AS ValorProc, Contrato_AdCont AS Contrato, 
                             ( SELECT SUM(Total_AdCont) 
                                 FROM AdiantamentoContrato AS ADC1
                                WHERE Empresa_AdCont = {0}
                                  AND Obra_AdCont = '{1}'
                                  AND NumProc_AdCont = {2} ) AS TotalAdCont 
                      FROM AdiantamentoContrato 
                     INNER JOIN Parc_Proc 
                        ON  Empresa_AdCont = Empresa_proc 
                       AND Obra_AdCont = Obra_Proc 
                       AND NumProc_AdCont = Num_Proc 
                     WHERE Empresa_AdCont = {3}
                       AND Obra_AdCont = '{4}'
                       AND NumProc_AdCont = {5}
                       AND StatusParc_proc <> 2 
                     GROUP BY Contrato_AdCont, Num_adcont 
                      UNION ALL 
                      SELECT CAST(SUM((Valor_AdCont / 100) * ValorProc_Pag) AS NUMERIC(18, 2)) AS Valor, 
		                    SUM(ValorProc_Pag), Contrato_AdCont AS Contrato, 
                             ( SELECT SUM(Total_AdCont) 
                                 From AdiantamentoContrato AS ADC1 
                                 Where Empresa_AdCont = {6}
                                        AND Obra_AdCont = '{7}'
                                        AND NumProc_AdCont = {8} ) AS TotalAdCont 
                      FROM AdiantamentoContrato 
	                    INNER JOIN ContasPagas 
	                    ON  Empresa_AdCont = Empresa_pag 
	                    AND Obra_AdCont = ObraProc_Pag 
	                    AND NumProc_AdCont = NumProc_Pag 
                      WHERE Empresa_AdCont = {9}
                        AND Obra_AdCont = '{10}'
                        AND NumProc_AdCont = {11}
                      GROUP BY  Contrato_AdCont, Num_adcont ) TAB 
                     GROUP BY Contrato, TotalAdCont", empresa, obra, processo, empresa, obra, processo, empresa, obra, processo, empresa, obra, processo)

            ' The caller walks this DefaultView row by row with EOF and MoveNext.
            adiantamentoContrato.loadDefaultView(sql)
            Return adiantamentoContrato
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its original stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Applies an addition or discount of valorAcresDesc to a process that is linked to contract
    ''' advances. When the new process value still covers the advances, each contract's advance
    ''' total is updated to that value. Otherwise the amount is split in proportion across every
    ''' advance plus the uncovered process balance, applied to each advance, and logged as an
    ''' internal comment. The method returns with Sucesso False as soon as an advance is already
    ''' used in measurements or an application fails.
    ''' </summary>
    Public Function AjustaProcAdiant_DescAcres(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer,
                                               ByVal valorAcresDesc As Double, ByVal tipoAcresDesc As Byte, ByVal usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim adiantamentoContrato As New AdiantamentoContrato()
        Dim rec As New Recordset
        Dim gerContrato As New GerContratos
        Dim objGeradorListaEntidade As New GerirListaEntidade
        Dim objGeradorListaEntidadeDivididaProp As GerirListaEntidade
        Dim valorRestanteProc As Double
        Dim txtMsgErro As String = String.Empty
        Dim temSaldoParaPagto As Boolean
        Dim valorDesdobradoTotal As Double
        Dim descricaoAcresDescPrinc As String
        Dim impactoValor As Integer
        Dim descricaoProc As String
        Dim Anexo As New GerAnexo

        ' tipoAcresDesc is already a Byte, so Byte.Parse gets its string form and returns the same
        ' value. The label chosen here is used in the comment text and in the failure message.
        descricaoAcresDescPrinc = If(Byte.Parse(tipoAcresDesc) = GerContratos.TipoAcresDesc.Desconto, "Desconto ", "Acréscimo ")

        Try
            resultado.Sucesso = True

            adiantamentoContrato = ConsultarValoresProcessoAdiantamentoContrato(empresa, obra, processo)

            ' temSaldoParaPagto is set only in the shortfall branch, so after that branch runs the
            ' loop ends at the next check, and the proportional split happens at most once.
            Do While Not adiantamentoContrato.DefaultView.EOF And temSaldoParaPagto = False

                ' The sign turns the amount into a signed change: a discount of 100 on ValorProc
                ' 1000 gives 900, and an addition gives 1100.
                impactoValor = If(Byte.Parse(tipoAcresDesc) = GerContratos.TipoAcresDesc.Desconto, -1, 1)

                ' Compares the adjusted process value with the total of all advances. With
                ' ValorProc 1000 and TotalAdCont 800, a discount of 100 gives 900 >= 800 and takes
                ' this branch, while a discount of 300 gives 700 and goes to the split.
                If Double.Parse(adiantamentoContrato.DefaultView.Fields("ValorProc").Value + valorAcresDesc * impactoValor) >= Double.Parse(adiantamentoContrato.DefaultView.Fields("TotalAdCont").Value) Then
                    valorDesdobradoTotal = adiantamentoContrato.DefaultView.Fields("ValorProc").Value + valorAcresDesc * impactoValor
                    ' The advance of this row's contract is set to the adjusted process value.
                    gerContrato.AtualizarAdiantamentoContrato(empresa, obra, processo, adiantamentoContrato.DefaultView.Fields("Contrato").Value, valorDesdobradoTotal)
                Else
                    temSaldoParaPagto = True
                    ' This is the part of the process not covered by advances, taken before the
                    ' change, for example 1000 - 800 = 200. It becomes the SALDO_PROCESSO weight
                    ' in the split.
                    valorRestanteProc = Double.Parse(adiantamentoContrato.DefaultView.Fields("ValorProc").Value) - Double.Parse(adiantamentoContrato.DefaultView.Fields("TotalAdCont").Value)

                    ' Reads the advance rows of the process again, one per contract and advance
                    ' number, since the split needs Num_AdCont and each advance's own total.
                    rec = gerContrato.ConsultarAdiantamentoContrato(empresa, obra, processo).DefaultView
                    Do While Not rec.EOF
                        ' Before anything is added to the split list, an advance with a positive
                        ' total linked to measurements blocks the whole adjustment.
                        If Double.Parse(gerContrato.ConsultarTotalVincAdiantMedicaoPorEmpresaContratoENumAdiant(empresa, rec.Fields("Contrato_AdCont").Value, rec.Fields("Num_AdCont").Value)) > 0 Then
                            resultado.Sucesso = False
                            resultado.Mensagem = "Este processo está vinculado à contrato(s) como adiantamento que já está sendo utilizado em medições."
                            resultado.Mensagem = "Dados do adiantamento: "
                            resultado.Mensagem = String.Format("Empresa: {0} ", empresa)
                            resultado.Mensagem = String.Format("Obra: {0}", obra)
                            resultado.Mensagem = String.Format("Processo: {0}", processo)

                            Return resultado
                        End If
                        ' Each advance is weighted by its own total, so larger advances take a
                        ' larger share of the amount.
                        objGeradorListaEntidade.AdicionarEntidade(rec.Fields("Contrato_AdCont").Value, Double.Parse(rec.Fields("Total_Adcont").Value))
                        rec.MoveNext()
                    Loop


                    ' The first loop left rec at EOF, so MoveFirst rewinds it for the second pass.
                    ' Adding the process balance as an extra weight makes, for example, advances
                    ' of 500 and 300 plus a balance of 200 share valorAcresDesc with weights 500,
                    ' 300 and 200.
                    If rec.RecordCount > 0 Then
                        objGeradorListaEntidade.AdicionarEntidade("SALDO_PROCESSO", valorRestanteProc)
                        rec.MoveFirst()

                        Do While Not rec.EOF
                            resultado.Mensagem = String.Format("Contrato: {0}", rec.Fields("Contrato_AdCont").Value)
                            resultado.Mensagem = String.Format("Total do Adiantamento: {0}", rec.Fields("Total_Adcont").Value)

                            ' The list and amount do not change inside this loop, so each pass
                            ' divides the same weights again. The row's contract and Num_AdCont
                            ' then pick out which advance is adjusted.
                            objGeradorListaEntidadeDivididaProp = objGeradorListaEntidade.DividirValorProporcionalmente(valorAcresDesc, 2)

                            ' The Boolean argument is True for an addition and False for a
                            ' discount, the reverse of the type test. The process value passed is
                            ' the same adjusted ValorProc used in the comparison above. txtMsgErro
                            ' is read afterwards only on the failure path.
                            If gerContrato.AplicarDescontoAdiantamento(empresa, obra, rec.Fields("Contrato_AdCont").Value, rec.Fields("Num_AdCont").Value,
                                                                      objGeradorListaEntidadeDivididaProp, If(Byte.Parse(tipoAcresDesc) = GerContratos.TipoAcresDesc.Desconto, False, True),
                                                                          2, False, Double.Parse(adiantamentoContrato.DefaultView.Fields("ValorProc").Value + valorAcresDesc * impactoValor), processo, txtMsgErro) Then

                                ' The label already ends in a space, so a discount of 100 on
                                ' contract C1, advance 2 reads "Desconto  realizado ... Contrato:
                                ' C1 Adiantamento: 2 Valor do Desconto : -100", with the signed
                                ' amount.
                                descricaoProc = descricaoAcresDescPrinc
                                descricaoProc &= String.Format(" realizado em processo vinculado a contrato. Contrato: {0} Adiantamento: {1} Valor do {2}: {3}",
                                                               rec.Fields("Contrato_AdCont").Value,
                                                               rec.Fields("Num_AdCont").Value,
                                                               descricaoAcresDescPrinc,
                                                               valorAcresDesc * impactoValor)

                                ' The comment is filed under an upper-cased key built from the
                                ' unescaped obra, so process 15 on obra "ab01" gives "PROCESSO
                                ' 15-AB01".
                                Anexo.InserirComentario(GerAnexo.TipoComentario.Interna,
                                                        UCase("PROCESSO " & processo & "-" & obra),
                                                        descricaoProc,
                                                        Now,
                                                        usuario,
                                                        empresa,
                                                        Nothing,
                                                        GerAnexo.TipoSelecaoComentario.Grupo,
                                                        Nothing)
                                ' Uses the same upper-cased key as the comment inserted just
                                ' before it.
                                Anexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PROCESSO " & processo & "-" & obra), empresa, True)
                            Else
                                ' Ends the adjustment at the first advance that could not be
                                ' changed. Later rows of rec are not attempted.
                                resultado.Sucesso = False
                                resultado.Mensagem = "Este processo está vinculado à contrato(s) como adiantamento."
                                resultado.Mensagem = "Dados do adiantamento: "
                                resultado.Mensagem = "Empresa: " & empresa
                                resultado.Mensagem = "Obra: " & obra
                                resultado.Mensagem = "Processo: " & processo
                                resultado.Mensagem = "Não foi possível aplicar o " & descricaoAcresDescPrinc

                                ' When the helper supplied its own error text, the message is
                                ' cleared and that text is set instead.
                                If txtMsgErro <> "" Then
                                    resultado.Mensagem = ""
                                    resultado.Mensagem = txtMsgErro
                                End If

                                Return resultado
                            End If

                            rec.MoveNext()
                        Loop
                    End If
                End If

                ' Moves to the next contract row. After a shortfall this is also the last pass,
                ' because of the loop condition.
                adiantamentoContrato.DefaultView.MoveNext()
            Loop

            ' Sucesso is still True here when every row fitted or every advance was adjusted, and
            ' also when the first query returned no rows.
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Reajuste Automático"

    ''' <summary>
    ''' Rebuilds one installment's addition and discount totals from its AcrescDesc_Proc rows, where
    ''' Tipo_acd 0 counts as addition and 1 as discount. For rows (0, 50), (1, 20) and (0, 10) the
    ''' result is AcrescParc_Proc 60 and DescParc_Proc 20. The RIGHT JOIN keeps the installment row
    ''' even with no detail rows, and ISNULL then sets both columns to 0.
    ''' </summary>
    Public Sub AtualizaAcresDescEmParcProc(empresa As Short, obra As String, processo As Integer, parcela As Integer)
        Dim sql As String = String.Empty
        Dim sqlClientEntity As New SqlClientEntity
        Try
            obra = Replace(obra, "'", "''")
            ' The HAVING filter applies after grouping, leaving at most one group in the derived
            ' table. Its placeholders start with obra ({0}), so the argument list order differs
            ' from the WHERE clause below.
            sql = String.Format("UPDATE Parc_Proc  
	                SET Parc_Proc.AcrescParc_Proc = ISNULL(AcrescDesc.ACRESCIMO, 0), 
		                Parc_Proc.descParc_Proc = ISNULL(AcrescDesc.DESCONTO, 0)  
	                FROM  (SELECT  Empresa_acd, Obra_acd, NumProc_acd, NumParc_acd,  
					                SUM(case Tipo_acd WHEN 0 THEN Valor_acd ELSE 0  END) AS ACRESCIMO,  
					                SUM(case Tipo_acd WHEN 1 THEN Valor_acd  ELSE 0 END) AS DESCONTO  
					                FROM AcrescDesc_Proc  
					                GROUP BY Empresa_acd, Obra_acd, NumProc_acd, NumParc_acd  
					                HAVING Obra_acd = '{0}'  
					                AND Empresa_acd = {1}   
					                AND NumProc_acd = {2}   
					                AND NumParc_acd = {3}) AS AcrescDesc  
	                RIGHT JOIN Parc_Proc  
	                ON AcrescDesc.Empresa_acd = Parc_Proc.Empresa_proc  
	                AND AcrescDesc.Obra_acd = Parc_Proc.Obra_Proc  
	                AND AcrescDesc.NumProc_acd = Parc_Proc.Num_Proc  
	                AND AcrescDesc.NumParc_acd = Parc_Proc.NumParc_Proc  
	                WHERE Parc_Proc.Empresa_proc = {4}
	                AND Parc_Proc.Obra_Proc = '{5}'
	                AND Parc_Proc.Num_Proc = {6}
	                AND Parc_Proc.NumParc_Proc = {7}", obra, empresa, processo, parcela, empresa, obra, processo, parcela)

            sqlClientEntity.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Lists open installments (status 0) that have a readjustment index and belong to works
    ''' configured under numeroConfig, leaving out processes whose Conf_Proc contains "V". When a
    ''' correction period is set, it also limits them by pay date. Ordering by company, work,
    ''' process and installment keeps the rows of each process together.
    ''' </summary>
    Public Function ConsultarParcelasReajusteAutomatico(numeroConfig As Integer) As Parc_Proc

        Try
            Dim objParcelas As New Parc_Proc()
            Dim sql As New StringBuilder()

            ' {1} is either empty or an "AND DtPagParc_Proc <= '...'" clause, so it sits after the
            ' fixed conditions. SELECT * returns the columns of both joined tables.
            sql.Append(String.Format(" SELECT * FROM Parc_Proc 
	                                INNER JOIN ConfigGeracaoReajusteAutomaticoProcObras 
		                                ON Empresa_cgrapo = Empresa_proc AND Obra_cgrapo = Obra_Proc
                                  WHERE StatusParc_proc = 0
	                                AND IndiceReajuste_proc IS NOT NULL 
                                    AND NumCgrap_cgrapo = {0}
                                    AND Conf_Proc not like '%V%'
                                    {1}
                                  ORDER BY Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc", numeroConfig, RetornaFiltroPeriodoAcrescimoAutomatico()))

            objParcelas.loadDefaultView(sql.ToString())

            Return objParcelas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when at least one item of the process matches a Patrimonio record on insumo
    ''' code, company and process number. DISTINCT on the document type means only whether any row
    ''' exists matters, not how many.
    ''' </summary>
    Private Function VerificarVinculoPatrimonio(empresa As Short, obra As String, processo As Integer) As Boolean
        Dim dadosProcessos As New Dados_Proc

        Try
            obra = Replace(obra, "'", "''")
            With dadosProcessos
                .LoadFromSqlRepository(String.Format("SELECT DISTINCT Dados_Proc.TipoDoc_Proc
                                             FROM Dados_Proc
                                             INNER JOIN Itens_Proc ON Itens_Proc.Empresa_item = Dados_Proc.Empresa_proc
                                             AND Itens_Proc.NumProc_Item = Dados_Proc.Num_Proc
                                             AND Itens_Proc.ObraProc_Item = Dados_Proc.Obra_Proc
                                             INNER JOIN Patrimonio ON Patrimonio.CodIns_Pat = Itens_Proc.CodInsProc_Item
                                             AND Patrimonio.Empresa_Pat = Itens_Proc.Empresa_item
                                             AND Patrimonio.NumProc_Pat = Itens_Proc.NumProc_Item
                                             WHERE Dados_Proc.Empresa_proc = {0}
                                               AND Dados_Proc.Obra_Proc = '{1}'
                                               AND Dados_Proc.Num_Proc = {2}", empresa, obra, processo), Nothing)
            End With

            Return dadosProcessos.RowCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the optional pay-date cutoff from the configured correction period. A period of 0
    ''' gives an empty string, which means no date limit. Otherwise the cutoff is the last day of
    ''' the month periodoCorrecao - 1 months after today: 1 gives the end of the current month, and
    ''' 3 gives the end of the month two months ahead.
    ''' </summary>
    Private Function RetornaFiltroPeriodoAcrescimoAutomatico() As String
        Dim sql As String = String.Empty
        Dim sqlClientEntity As New SqlClientEntity
        Dim periodoCorrecao As Integer
        Dim clausula As String = String.Empty

        Try
            sql = "SELECT PeriodoCorrecao_cgrap FROM ConfigGeracaoReajusteAutomaticoProc"

            ' The period is read from the row the returned recordset is positioned on.
            periodoCorrecao = sqlClientEntity.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdStoredProc).Fields("PeriodoCorrecao_cgrap").Value

            If periodoCorrecao <> 0 Then
                Dim dataInicial As System.DateTime = DateTime.Today.AddMonths(periodoCorrecao - 1)
                ' Day 0 of the following month is the last day of dataInicial's month, and
                ' DateSerial carries month 13 into January of the next year.
                Dim ultimoDiaDataInicial As DateTime = DateSerial(dataInicial.Year, dataInicial.Month + 1, 0)

                ' The ISO yyyy-MM-dd form does not depend on the current culture's date format.
                clausula = "AND DtPagParc_Proc <= '" & (ultimoDiaDataInicial.ToString("yyyy-MM-dd")) & "'"
            End If

            Return clausula

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region
#Region "Reagrupar Processo"
    ''' <summary>
    ''' Recomputes ValDiferenca_Item for one item of a process that belongs to a purchase order
    ''' whose processes are being regrouped. The result is the order's total for that insumo in
    ''' every other process, minus this process's quantity × unit value, minus quantity × unit value
    ''' plus existing difference of order processes outside the grouped list. For example 1500 - 500
    ''' - 400 writes 600. When this process's quantity × unit value is 0, the difference is written
    ''' as 0.
    ''' </summary>
    Public Sub CalcularValDifReagruparProcessos(ByVal empProc As Short, ByVal processo As Integer, ByVal obra As String, ByVal codIns As String, ByVal ordemCompra As String,
                                                ByVal listProcAgrupados As String, ByVal capIns As String, ByVal lngCotacao As Integer)
        Dim sql As String
        Dim recsetProcessoPagar As Recordset
        Dim recsetProcessoAdicional As Recordset
        Dim recsetValorTotal As Recordset
        Dim listasProcAdicionais As String
        Dim dblQtde As Double = 0
        Dim dblValTot As Double = 0
        Dim dblTotal As Double = 0
        Dim gerContratoEsporadico As New SqlClientEntity
        Try
            obra = Replace(obra, "'", "''")
            codIns = Replace(codIns, "'", "''")
            capIns = Replace(capIns, "'", "''")
            ' Parsing ordemCompra as a Long and turning it back into text puts only a plain
            ' integer into the SQL, so "007" becomes "7", and non-numeric text throws before any
            ' query runs.
            ordemCompra = CStr(Long.Parse(ordemCompra.Trim(), CultureInfo.InvariantCulture))
            sql = " SELECT Empresa_item,ObraProc_item,NumProc_Item,CodInsProc_item," &
                    "         SUM(QtdeProc_Item) AS QtdeProc_Item," &
                    "         ValUnitProc_Item," &
                    "         SUM(ValDiferenca_Item) As ValDiferenca_Item" &
                    "  FROM   Itens_Proc  " &
                    " Where Empresa_item = " & CStr(empProc) & "        " &
                    " AND ObraProc_Item = '" & obra & "'        " &
                    " AND NumProc_Item IN (" & processo & ")        " &
                    " AND CodInsProc_Item = '" & codIns & "' " &
                    " Group By        " &
                    " Empresa_item,        " &
                    " ObraProc_Item,        " &
                    " NumProc_Item,        " &
                    " CodInsProc_item,        " &
                    " CapInsProc_item,        " &
                    " UnidProc_Item,        " &
                    " ValUnitProc_Item"
            recsetProcessoPagar = gerContratoEsporadico.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdStoredProc)
            If Not recsetProcessoPagar.EOF Then
                ' Only the first returned row is used. Empty or null fields become 0 through the &
                ' "" test, and Format rounds the product to two decimals before it is converted
                ' back to Double: 10 × 50.255 gives 502.55.
                dblQtde = Format(IIf((recsetProcessoPagar.Fields("QtdeProc_Item").Value & "") = "", 0, recsetProcessoPagar.Fields("QtdeProc_Item").Value) *
                                 IIf((recsetProcessoPagar.Fields("ValUnitProc_Item").Value & "") = "", 0, recsetProcessoPagar.Fields("ValUnitProc_Item").Value), "###,###,###,###,##0.00")
            End If
            ' The current process joins the grouped list before it is normalised. An empty list
            ' gives ", 20", which FormatarListaNumerica turns into "20".
            listProcAgrupados = listProcAgrupados & ", " & processo
            listProcAgrupados = FormatarListaNumerica(listProcAgrupados)
            ' Finds the processes of the same purchase order that are neither grouped nor the
            ' current process. Their values are subtracted below.
            sql = " SELECT Num_Proc " &
                  "  FROM Dados_Proc " &
                  " WHERE Empresa_proc = " & CStr(empProc) &
                  "    AND Obra_Proc = '" & obra & "'" &
                  "    AND OrdemCompra_Proc = " & ordemCompra &
                  "    AND Num_Proc NOT IN (" & listProcAgrupados & ")"
            recsetProcessoAdicional = gerContratoEsporadico.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdStoredProc)
            listasProcAdicionais = ""
            If Not recsetProcessoAdicional.EOF Then
                recsetProcessoAdicional.MoveFirst()
                While (Not recsetProcessoAdicional.EOF)
                    ' Builds a comma-separated list of process numbers for the IN clause that
                    ' follows.
                    If Trim(listasProcAdicionais) = "" Then
                        listasProcAdicionais = recsetProcessoAdicional.Fields("Num_Proc").Value
                    Else
                        listasProcAdicionais = listasProcAdicionais & ", " & recsetProcessoAdicional.Fields("Num_Proc").Value
                    End If
                    recsetProcessoAdicional.MoveNext()
                End While
            End If
            ' Without extra processes dblValTot stays 0 and only the order total and this
            ' process's value count.
            If listasProcAdicionais <> "" Then
                sql = " SELECT Empresa_item,ObraProc_item,NumProc_Item,CodInsProc_item," &
                        "         SUM(QtdeProc_Item) AS QtdeProc_Item," &
                        "         ValUnitProc_Item," &
                        "         SUM(ValDiferenca_Item) As ValDiferenca_Item" &
                        "  FROM   Itens_Proc  " &
                        " Where Empresa_item = " & CStr(empProc) & "        " &
                        " AND ObraProc_Item = '" & obra & "'        " &
                        " AND NumProc_Item IN (" & listasProcAdicionais & ")        " &
                        " AND CodInsProc_Item = '" & codIns & "' " &
                        " Group By        " &
                        " Empresa_item,        " &
                        " ObraProc_Item,        " &
                        " NumProc_Item,        " &
                        " CodInsProc_item,        " &
                        " CapInsProc_item,        " &
                        " UnidProc_Item,        " &
                        " ValUnitProc_Item"
                recsetProcessoAdicional = gerContratoEsporadico.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdStoredProc)
                While Not recsetProcessoAdicional.EOF
                    ' Each row adds its rounded quantity × unit value and then its rounded
                    ' existing difference.
                    dblValTot = dblValTot + Format(IIf((recsetProcessoAdicional.Fields("QtdeProc_Item").Value & "") = "", 0, recsetProcessoAdicional.Fields("QtdeProc_Item").Value) *
                                       IIf((recsetProcessoAdicional.Fields("ValUnitProc_Item").Value & "") = "", 0, recsetProcessoAdicional.Fields("ValUnitProc_Item").Value), "###,###,###,###,##0.00")
                    dblValTot = dblValTot + Format(IIf((recsetProcessoAdicional.Fields("ValDiferenca_Item").Value & "") = "", 0, recsetProcessoAdicional.Fields("ValDiferenca_Item").Value), "###,###,###,###,##0.00")
                    recsetProcessoAdicional.MoveNext()
                End While
            End If

            ' This total covers every process of the order except the current one, grouped
            ' processes included.
            sql = "SELECT SUM(Total_Item) AS Total " &
                    " From Itens_Proc " &
                    " INNER JOIN Dados_Proc " &
                    "    ON Itens_Proc.NumProc_Item = Dados_Proc.Num_Proc " &
                    "    AND Itens_Proc.Empresa_item = Dados_Proc.Empresa_proc " &
                    "    AND Itens_Proc.ObraProc_Item = Dados_Proc.Obra_Proc " &
                    " Where Itens_Proc.Empresa_item = " & CStr(empProc) & "" &
                    "     AND Itens_Proc.ObraProc_Item = '" & obra & "'" &
                    "     AND Dados_Proc.OrdemCompra_Proc = " & ordemCompra & "" &
                    "     AND Itens_Proc.NumProc_Item NOT IN (" & CStr(processo) & ")" &
                    "     AND Itens_Proc.CodInsProc_Item = '" & codIns & "'"
            recsetValorTotal = gerContratoEsporadico.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdStoredProc)
            ' VB's And evaluates both sides, but dblTotal is assigned only when a row exists and
            ' this process has a non-zero value.
            If Not recsetValorTotal.EOF And dblQtde <> 0 Then
                dblTotal = MetodosGerais.Dbl(recsetValorTotal.Fields("Total").Value) - dblQtde - dblValTot
            End If
            ' Str always writes a period as decimal separator and a leading space for positive
            ' numbers, so 600.5 goes into the SQL as " 600.5" whatever the current culture.
            sql = " Update Itens_Proc " &
                    " SET    " &
                    " ValDiferenca_Item = " & Str(dblTotal) & ""
            ' The update is narrowed to the item rows of this process matching quotation number
            ' and capIns, not every item with that insumo.
            sql = sql & "  Where    " &
                                " Empresa_item = " & CStr(empProc) & "" &
                                " AND     " &
                                " NumProc_Item = " & processo & "" &
                                " AND     " &
                                " ObraProc_Item = '" & obra & "'" &
                                " AND     " &
                                " CodInsProc_Item = '" & codIns & "'" &
                                " AND     " &
                                " NumCotProc_Item = " & CStr(lngCotacao) & "" &
                                " AND     " &
                                " CapInsProc_Item = '" & capIns & "'"
            gerContratoEsporadico.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Splits on commas, drops blank entries, parses each as a Long with invariant culture, and
    ''' joins the results with ", ". For example " 12,,015 , 20" gives "12, 15, 20". Empty input
    ''' gives an empty string, and any non-numeric entry throws.
    ''' </summary>
    Private Function FormatarListaNumerica(ByVal lista As String) As String
        Dim itens As New List(Of String)
        For Each item As String In lista.Split(","c)
            If item.Trim() <> "" Then
                itens.Add(CStr(Long.Parse(item.Trim(), CultureInfo.InvariantCulture)))
            End If
        Next
        Return String.Join(", ", itens)
    End Function
#End Region
End Class
