' Checks and totals the payment data of one process, identified by company, obra and process
' number, by building SQL text and loading it into recordset-backed table helpers.
' RetornarConsultaDesembolsoDataPgtoProcesso supplies month-by-month cost against disbursement
' SQL. ValidarCustoDesembolsoDataPgtoProcesso runs that SQL only when ProcessoApropDataPagamento
' finds the process flagged, and turns each divergent month into message text on a
' ResultadoExecucao. The requisition check follows the same result pattern, with Sucesso False
' plus a message on failure, and every method lets exceptions propagate unchanged to the caller.
Option Strict Off
Option Explicit On
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' Returns the process total without surcharges: installment value minus installment discount
    ''' from Parc_Proc, plus paid value minus surcharge from ContasPagas. Both parts are summed in
    ''' one SQL statement, and an empty result counts as 0.
    ''' </summary>
    Public Function ConsultarValorProcessoSemConsiderarValorAcrescimoPorProcesso(ByVal codigoEmpresa As Integer, ByVal codigoObra As String,
          ByVal numeroProcesso As Integer) As Double

        Try

            Dim _Parc_Proc = New Parc_Proc()
            Dim _ContasPagas = New ContasPagas()
            Dim sql As New System.Text.StringBuilder
            Dim strTabela, strOrdem As String
            Dim tabProceso As New RecordsetClass

            ' Each filter has UseParameter set to False, so the value is written straight into the
            ' generated SQL text rather than bound as a parameter.
            With _Parc_Proc
                .Query.AddResultColumn("SUM(ValorParc_Proc - descParc_Proc)", "ValProc")
                .Where.Empresa_proc.Value = codigoEmpresa
                .Where.Empresa_proc.UseParameter = False
                ' Because the value is inlined, it is wrapped in quotes and embedded quotes are
                ' doubled; obra A'B becomes 'A''B', and Nothing becomes ''.
                .Where.Obra_Proc.Value = "'" & If(codigoObra, "").Replace("'", "''") & "'"
                .Where.Obra_Proc.UseParameter = False
                .Where.Num_Proc.Value = numeroProcesso
                .Where.Num_Proc.UseParameter = False
                ' Installments whose StatusParc_proc is 2 are left out of the open-installment
                ' part; the ContasPagas part has no status filter.
                .Where.StatusParc_proc.Operator = WhereParameter.Operand.Diferent_From
                .Where.StatusParc_proc.Value = 2
                .Where.StatusParc_proc.UseParameter = False
            End With

            ' The result column has the same alias, ValProc, as the Parc_Proc query, so the two
            ' SELECTs line up in the UNION ALL below.
            With _ContasPagas
                .Query.AddResultColumn("SUM(ValorProc_Pag - AcrescParc_Pag)", "ValProc")
                .Where.Empresa_pag.Value = codigoEmpresa
                .Where.Empresa_pag.UseParameter = False
                .Where.ObraProc_Pag.Value = "'" & If(codigoObra, "").Replace("'", "''") & "'"
                .Where.ObraProc_Pag.UseParameter = False
                .Where.NumProc_Pag.Value = numeroProcesso
                .Where.NumProc_Pag.UseParameter = False
            End With

            ' The outer SUM adds the two partial sums, and ISNULL turns the case where neither
            ' table has rows into 0. For example, 500 open plus 300 paid gives 800.
            sql.Append("SELECT ISNULL(SUM(TabProcesso.ValProc), 0)  AS ValorProcesso FROM (")
            sql.Append(_Parc_Proc.Query.GenerateSQL("AND"))
            sql.Append(" UNION ALL ")
            sql.Append(_ContasPagas.Query.GenerateSQL("AND"))
            sql.Append(") AS TabProcesso")

            ' The combined SQL is run through the Parc_Proc helper only as a vehicle, so its rows
            ' hold the single ValorProcesso column rather than Parc_Proc columns.
            _Parc_Proc.loadDefaultView(sql.ToString())

            ' The aggregate always yields one row, so the else branch only guards against an empty
            ' load.
            If (_Parc_Proc.RowCount > 0) Then
                Return CDbl(_Parc_Proc.GetColumn("ValorProcesso"))
            Else
                Return 0
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' True when DadosProcParam has at least one row for this company, obra and process with
    ''' ApropDataPgto_procpar equal to 1; these filters keep the helper's default parameter
    ''' handling.
    ''' </summary>
    Public Function ProcessoApropDataPagamento(empresa As Integer, obra As String, processo As Integer) As Boolean
        Dim rsValidacao As New ResultadoExecucao


        Dim _DadosProcParam As New DadosProcParam()

        Try


            With _DadosProcParam
                .Query.AddResultColumn("ApropDataPgto_procpar")
                .Where.Empresa_ProcPar.Value = empresa
                .Where.Obra_ProcPar.Value = obra
                .Where.NumProc_ProcPar.Value = processo
                .Where.ApropDataPgto_procpar.Value = 1
                .Query.Load("AND")
            End With

            Return _DadosProcParam.RowCount <> 0

        Catch ex As Exception

            Throw

        End Try
    End Function

    Public Function ValidarCustoDesembolsoDataPgtoProcesso(empresa As Short, obra As String, processo As Integer, Optional processoVinculado As Boolean = False) As ResultadoExecucao
        Dim rsValidacao As New ResultadoExecucao
        Dim rsCustoDesembolso As New ItemProcSI
        Dim _GerEmpresas As New GerEmpresas
        Dim _GerObras As New GerObras

        Try

            ' An unflagged process needs no cost check, so it succeeds straight away.
            If Not ProcessoApropDataPagamento(empresa, obra, processo) Then

                rsValidacao.Sucesso = True

            Else

                ' For a linked process the check runs against the number BuscarProcessoPai
                ' returns, and that number is also what the message reports.
                If processoVinculado Then
                    processo = BuscarProcessoPai(empresa, obra, processo)
                End If

                ' retornarTodosMeses is False, so the query returns only months whose rounded cost
                ' and disbursement differ by more than _valorMargem; an empty recordset means no
                ' divergence.
                rsCustoDesembolso.loadDefaultView(RetornarConsultaDesembolsoDataPgtoProcesso(empresa, obra, processo, False))

                ' Each divergent month sets message lines with the month, taken from the
                ' '01/m/yyyy' key the query builds, and with cost and disbursement formatted as
                ' ##,##0.00, so 1234.5 shows with two decimals and a thousands separator.
                While Not CType(rsCustoDesembolso.DefaultView, RecordsetClass).EOF

                    rsValidacao.Mensagem = "Para a data de pagamento, o custo apropriado ficará divergente com a alteração: " & vbCrLf
                    rsValidacao.Mensagem = "Mês PL: " & Format(CDate(rsCustoDesembolso.GetColumn("mes")), "MM/yyyy")
                    rsValidacao.Mensagem = "Total custo: " & Format(rsCustoDesembolso.GetColumn("valorCusto"), "##,##0.00")
                    rsValidacao.Mensagem = "Total desembolso: " & Format(rsCustoDesembolso.GetColumn("valorDesembolso"), "##,##0.00") & vbCrLf & vbCrLf

                    rsCustoDesembolso.MoveNext()

                End While

                ' The company, obra and process identification is only added once at least one
                ' divergent month has produced message text.
                If rsValidacao.Mensagem <> "" Then
                    rsValidacao.Mensagem = "Empresa: " & empresa & " - " & _GerEmpresas.ConsultarDescricaoEmpresa(empresa)
                    rsValidacao.Mensagem = "Obra: " & obra & " - " & _GerObras.ConsultarDescricaoObra(empresa, obra)
                    rsValidacao.Mensagem = "Processo: " & processo
                End If

            End If

            ' Sucesso is recomputed from the message: it is True only when the message, with line
            ' breaks removed, is empty, which also covers the unflagged branch above.
            rsValidacao.Sucesso = (rsValidacao.Mensagem.Replace(vbCrLf, "") = "")
            Return rsValidacao

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Walks the requisitions from the recordset's current position and fails on the first selected
    ''' one that is still at stage 0 with no purchase-order number while its quotation item is at
    ''' stage 5.
    ''' </summary>
    Public Function ValidarRequisicaoCompraPagaSemVinculoOrdemCompra(rsRequisicoes As Recordset) As ResultadoExecucao
        Dim rsValidacao As New ResultadoExecucao
        Dim _RequisicaoCompra As New RequisicaoCompra
        Dim _GerEmpresas As New GerEmpresas
        Dim _GerObras As New GerObras

        Try

            rsValidacao.Sucesso = True

            ' On success the recordset is left at EOF; on failure it stays on the offending row,
            ' because the early return skips MoveNext.
            While Not rsRequisicoes.EOF

                ' Only rows whose Selecionar field is 1 are checked; all other rows are skipped
                ' without a query.
                If rsRequisicoes.Fields("Selecionar").Value = 1 Then

                    ' Company and requisition number are inlined as they come from the recordset,
                    ' and only the obra has its quotes doubled. The join to ItensCot_temp ties the
                    ' requisition to its order number through NumPed_ReqComp.
                    _RequisicaoCompra.loadDefaultView(String.Format("SELECT DISTINCT RequisicaoCompra.*  
                                               FROM RequisicaoCompra
                                         INNER JOIN ItensCot_temp
                                                 ON Empresa_temp = Empresa_ReqComp
                                                AND Obra_temp = Obra_ReqComp
                                                AND NumPedido_temp = NumPed_ReqComp
                                              WHERE Empresa_ReqComp =  {0}
                                                AND Obra_ReqComp = '{1}' 
                                                AND Num_ReqComp = {2}
                                                AND Estagio_ReqComp = 0
                                                AND NumOC_ReqComp IS NULL  
                                                AND Estagio_temp = 5 ",
                                           rsRequisicoes.Fields("Empresa_ped").Value,
                                           Convert.ToString(rsRequisicoes.Fields("Obra_ped").Value).Replace("'", "''"),
                                           rsRequisicoes.Fields("Num_ReqComp").Value))

                    ' Any matching row means the requisition would enter the process without a
                    ' purchase-order link, so the user is told which requisition, company and obra
                    ' are involved.
                    If (_RequisicaoCompra.RowCount() <> 0) Then
                        rsValidacao.Sucesso = False
                        rsValidacao.AddMensagem("A requisição de compra de número <" & rsRequisicoes.Fields("Num_ReqComp").Value &
                                        "> foi selecionada para geração do processo, porém ficou sem o vínculo com a ordem de compra. " & Chr(13) & Chr(10) &
                                        "Por favor, entre em contato com o suporte UAU!" & Chr(13) & Chr(10) &
                                        "Empresa: " & rsRequisicoes.Fields("Empresa_ped").Value & " - " & _GerEmpresas.ConsultarDescricaoEmpresa(rsRequisicoes.Fields("Empresa_ped").Value) & Chr(13) & Chr(10) &
                                        "Obra: " & rsRequisicoes.Fields("Obra_ped").Value & " - " & _GerObras.ConsultarDescricaoObra(rsRequisicoes.Fields("Empresa_ped").Value, rsRequisicoes.Fields("Obra_ped").Value))
                        Return rsValidacao
                    End If

                End If

                rsRequisicoes.MoveNext()

            End While

            ' Reached only when no selected row matched, so Sucesso is still True.
            Return rsValidacao

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Builds, without running it, SQL giving one row per month with the process disbursement,
    ''' gross disbursement and the ItemProcSi cost appropriated to that month, optionally keeping
    ''' only months where cost and disbursement diverge.
    ''' </summary>
    Public Function RetornarConsultaDesembolsoDataPgtoProcesso(empresa As Short, obra As String, processo As Integer, Optional retornarTodosMeses As Boolean = False) As String
        Dim sql As String = ""

        Try

            ' Quotes are doubled once here, and the escaped obra is then reused in every obra slot
            ' of the format string.
            obra = If(obra, "").Replace("'", "''")

            ' The disbursement is a UNION ALL of four parts: the process's own Parc_Proc
            ' installments with StatusParc_proc other than 2, by payment date; its ContasPagas
            ' rows, by issue date; and the same two sources for processes listed in ProcVinc under
            ' this process, excluding document or process type 4. Slots {6} and {12} give the
            ' linked rows this process's number, so the outer GROUP BY collapses everything into
            ' one row per month key. That key is the text '01/' plus the unpadded month and year,
            ' and the cost side builds the same text from PLMes_itsi so the two can be joined;
            ' ItemProcSi is read WITH(NOLOCK). Discounts come from AcrescDesc_Proc rows with
            ' Tipo_acd 1; the net value subtracts all of them from Parc_Proc, while the gross
            ' value adds back only those with Modo_acd 0.
            sql = String.Format("Select Desembolso.DtPagParc_Proc mes, ISNULL(Custo.TotalSiPorMes, 0) valorCusto, Desembolso.Valor valorDesembolso, ValorBruto AS valorDesembolsoBruto
                    FROM (SELECT Num_Proc, DtPagParc_Proc, ISNULL(SUM(Valor), 0) Valor, ISNULL(SUM(ValorBruto),0) AS ValorBruto 
                            FROM (SELECT Parc_Proc.Num_Proc,
		                    '01/' + CAST(MONTH(Parc_Proc.DtPagParc_Proc) AS VARCHAR) + '/' +  CAST(YEAR(Parc_Proc.DtPagParc_Proc) AS VARCHAR) DtPagParc_Proc, 
                                        ISNULL(SUM(ValorParc_Proc + AcrescParc_proc - ISNULL(DescontoParcela, 0)), 0) AS Valor, ISNULL(SUM(ValorParc_Proc - DescParc_proc + ISNULL(DescNormal, 0)), 0) AS ValorBruto
			                FROM Parc_Proc
			                OUTER APPLY(SELECT SUM(adp.Valor_acd) DescontoParcela, SUM(CASE WHEN adp.Modo_acd = 0 THEN adp.Valor_acd ELSE 0 END) DescNormal
			  	 					          FROM AcrescDesc_Proc AS adp
			 								     WHERE adp.Empresa_acd = Empresa_proc
			 								       AND adp.Obra_acd = Obra_Proc
			 								       AND adp.NumProc_acd = Num_Proc
			 								       AND adp.NumParc_acd = NumParc_Proc
			 								       AND adp.Tipo_acd = 1) AS DescN
			                    WHERE Empresa_proc = {0}
			 	                AND Obra_Proc = '{1}'
			                AND Num_Proc = {2}
			                AND StatusParc_proc <> 2
			                GROUP BY Num_Proc, DtPagParc_Proc
			                UNION ALL
			                SELECT ContasPagas.NumProc_Pag, 
		                    '01/' + CAST(MONTH(DataEmissao_Pag) AS VARCHAR) + '/' +  CAST(YEAR(DataEmissao_Pag) AS VARCHAR) DtPagParc_Proc, ISNULL(SUM(ValorProc_Pag), 0) AS Valor,
                                       ISNULL(SUM(ValorProc_Pag - AcrescParc_Pag + ISNULL(DescNormal,0)), 0) AS ValorBruto
			                    FROM ContasPagas
                               OUTER APPLY(SELECT SUM(adp.Valor_acd) DescNormal 
			  	 					          FROM AcrescDesc_Proc AS adp
			 								     WHERE adp.Empresa_acd = Empresa_pag
			 								       AND adp.Obra_acd = ObraProc_Pag
			 								       AND adp.NumProc_acd = NumProc_Pag
			 								       AND adp.NumParc_acd = NumParc_Pag
			 								       AND adp.Tipo_acd = 1
			 								       AND adp.Modo_acd = 0) AS DescN
			                    WHERE Empresa_pag = {3}
			                    AND ObraProc_pag = '{4}'
			                AND NumProc_pag = {5}
			                GROUP BY NumProc_Pag, DataEmissao_Pag
			                UNION ALL
		                        SELECT {6} Num_Proc, 
		                    '01/' + CAST(MONTH(Parc_Proc.DtPagParc_Proc) AS VARCHAR) + '/' +  CAST(YEAR(Parc_Proc.DtPagParc_Proc) AS VARCHAR) DtPagParc_Proc,
                                        ISNULL(SUM(ValorParc_Proc + AcrescParc_proc - ISNULL(DescontoParcela, 0)), 0) AS Valor, ISNULL(SUM(ValorParc_Proc - DescParc_proc + ISNULL(DescNormal,0)), 0) AS ValorBruto
			                FROM Parc_Proc
                                   INNER JOIN Dados_Proc AS dp
                                      ON dp.Empresa_proc = Parc_Proc.Empresa_proc
                                     AND dp.Obra_Proc = Parc_Proc.Obra_Proc
                                     AND dp.Num_Proc = Parc_Proc.Num_Proc
			                OUTER APPLY(SELECT SUM(adp.Valor_acd) DescontoParcela, SUM(CASE WHEN adp.Modo_acd = 0 THEN adp.Valor_acd ELSE 0 END) DescNormal
			  	 					          FROM AcrescDesc_Proc AS adp
			 								     WHERE adp.Empresa_acd = Parc_Proc.Empresa_proc
			 								       AND adp.Obra_acd = Parc_Proc.Obra_Proc
			 								       AND adp.NumProc_acd = Parc_Proc.Num_Proc
			 								       AND adp.NumParc_acd = Parc_Proc.NumParc_Proc
			 								       AND adp.Tipo_acd = 1) AS DescN
			                    WHERE Parc_Proc.Empresa_proc = {7}
				                AND Parc_Proc.Obra_Proc = '{8}'
                                    AND dp.TipoDoc_Proc <> 4
				                AND Parc_Proc.Num_Proc IN (SELECT NumProcVinc_PrVinc 
							                    FROM ProcVinc 
							                    WHERE ProcVinc.Empresa_PrVinc = {9}
							                    AND ProcVinc.Obra_PrVinc = '{10}'
							                    AND ProcVinc.NumProc_PrVinc = {11})
				                AND StatusParc_proc <> 2
			                    GROUP BY DtPagParc_Proc
                                    UNION ALL 
			                    SELECT {12} Num_Proc, 
		                    '01/' + CAST(MONTH(DataEmissao_Pag) AS VARCHAR) + '/' +  CAST(YEAR(DataEmissao_Pag) AS VARCHAR) DtPagParc_Proc, ISNULL(SUM(ValorProc_Pag), 0) AS Valor,
                                         ISNULL(SUM(ValorProc_Pag - AcrescParc_Pag + ISNULL(DescNormal,0)), 0) AS ValorBruto
			                    FROM ContasPagas
			                 OUTER APPLY(SELECT SUM(adp.Valor_acd) DescNormal 
			  	 					          FROM AcrescDesc_Proc AS adp
			 								     WHERE adp.Empresa_acd = Empresa_pag
			 								       AND adp.Obra_acd = ObraProc_Pag
			 								       AND adp.NumProc_acd = NumProc_Pag
			 								       AND adp.NumParc_acd = NumParc_Pag
			 								       AND adp.Tipo_acd = 1
			 								       AND adp.Modo_acd = 0) AS DescN
			                    WHERE Empresa_pag = {13}
			                    AND ObraProc_pag = '{14}'
                                    AND ContasPagas.TipoProc_Pag <> 4
				                AND NumProc_pag IN (SELECT NumProcVinc_PrVinc 
							                    FROM ProcVinc 
							                    WHERE ProcVinc.Empresa_PrVinc = {15}
							                    AND ProcVinc.Obra_PrVinc = '{16}'
							                    AND ProcVinc.NumProc_PrVinc = {17})
			                    GROUP BY NumProc_Pag, DataEmissao_Pag) Desembolso GROUP BY Num_Proc, Desembolso.DtPagParc_Proc) Desembolso
                    OUTER APPLY (SELECT PLMes_itsi, SUM((Qtde_itsi * preco_itsi) - (ValDesconto_itsi + ValParcelaExcluida_itsi) + (ValAcrescimo_itsi)) As TotalSiPorMes
				                    FROM ItemProcSi WITH(NOLOCK)
				                    WHERE ItemprocSi.Empresa_itsi = {18}
				                    AND ItemProcSi.Obra_itsi  = '{19}'
				                    AND ItemProcSi.NumProc_itsi = Desembolso.Num_Proc
				                    AND '01/' + CAST(MONTH(PLMes_itsi) AS VARCHAR) + '/' +  CAST(YEAR(PLMes_itsi) AS VARCHAR) = Desembolso.DtPagParc_Proc
				                    GROUP BY PLMes_itsi) Custo ",
                empresa, obra, processo, empresa, obra, processo, processo, empresa, obra, empresa, obra,
                processo, processo, empresa, obra, empresa, obra, processo, empresa, obra)

            If Not retornarTodosMeses Then
                ' Both sides are rounded to 2 decimals before comparing. Str writes the margin
                ' with a period as the decimal separator whatever the locale; with a margin of
                ' 0.05, a cost of 100.00 against a disbursement of 100.10 differs by 0.10 and is
                ' kept.
                sql &= String.Format(" WHERE ABS(ROUND(ISNULL(Custo.TotalSiPorMes, 0), 2) - ROUND(Desembolso.Valor, 2)) > {0}", Str(_valorMargem))
            End If

            ' Callers load this text into a helper; ValidarCustoDesembolsoDataPgtoProcesso uses
            ' the filtered form.
            Return sql

        Catch ex As Exception

            Throw

        End Try
    End Function
End Class
