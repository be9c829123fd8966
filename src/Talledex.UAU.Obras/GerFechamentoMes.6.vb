' Gathers the rows a month-end closing needs in order to transfer stock held in the EstoqueTemp
' table. The two private queries use the DAL query builder to load planned services (PlanServ) and
' input compositions (CompIns) that have matching EstoqueTemp rows, with a Status_vo not-null
' condition on the left-joined Volta table. The public queries build SQL text for EstoqueTemp rows
' that are not yet moved out and have a positive value; one variant narrows them to processes that
' appropriate cost by payment date, and another further requires paid accounts in the same month.
' A further query loads SiPend rows that share keys with EstoqueTemp. Every query is narrowed to a
' single process only when processo is above zero.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Linq
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerFechamentoMes

    ''' <summary>
    ''' Loads distinct PlanServ rows for the company and obra whose item, contract, product and
    ''' service match both PlanTotal and EstoqueTemp, ordered by month ascending. The service key
    ''' Serv_pls is matched against Comp_tmp on the EstoqueTemp side.
    ''' </summary>
    Private Function ConsultarPlanejTransfEstoqueTemp(ByVal empresa As String, ByVal obra As String, ByVal mes As String, Optional ByVal processo As Integer = 0, Optional ByVal fechamentoAutomatico As Boolean = False) As PlanServ
        Try

            Dim objPlanServ As New PlanServ
            With objPlanServ
                .Query.Distinct = True
                .Query.AddResultColumn("Item_pls")
                .Query.AddResultColumn("Contrato_pls")
                .Query.AddResultColumn("Prod_pls")
                .Query.AddResultColumn("Serv_pls")
                .Query.AddResultColumn("Mes_pls")
                .Query.AddResultColumn("Qdade_pls")
                .Query.AddResultColumn("ProdEq_plt")

                .Joins.Add("PlanTotal", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("PlanTotal").Empresa_pls.JoinColumn = "Empresa_plt"
                .Joins("PlanTotal").Obra_pls.JoinColumn = "Obra_plt"
                .Joins("PlanTotal").Item_pls.JoinColumn = "Item_plt"
                .Joins("PlanTotal").Contrato_pls.JoinColumn = "Contrato_plt"
                .Joins("PlanTotal").Prod_pls.JoinColumn = "Prod_plt"
                .Joins("PlanTotal").Serv_pls.JoinColumn = "Serv_plt"

                .Joins.Add("Volta", DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("Volta").Empresa_pls.JoinColumn = "Empresa_vo"
                .Joins("Volta").Obra_pls.JoinColumn = "Obra_vo"
                .Joins("Volta").Mes_pls.JoinColumn = "Mes_vo"

                .Joins.Add("EstoqueTemp", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("EstoqueTemp").Empresa_pls.JoinColumn = "Empresa_tmp"
                .Joins("EstoqueTemp").Obra_pls.JoinColumn = "Obra_tmp"
                .Joins("EstoqueTemp").Item_pls.JoinColumn = "Item_tmp"
                .Joins("EstoqueTemp").Prod_pls.JoinColumn = "Prod_tmp"
                .Joins("EstoqueTemp").Contrato_pls.JoinColumn = "Contrato_tmp"
                .Joins("EstoqueTemp").Serv_pls.JoinColumn = "Comp_tmp"

                .Where.Empresa_pls.Value = empresa

                .Where.Obra_pls.Value = obra
                ' With fechamentoAutomatico the plan month must equal mes; otherwise Opr_Maior
                ' keeps only months strictly after it, so passing a month's first day returns the
                ' following months onward. CDate raises an exception if mes is not a parseable
                ' date.
                If (fechamentoAutomatico) Then
                    .Where.Mes_pls.Value = CDate(mes)
                Else
                    .Where.Mes_pls.Operator = DAL.WhereParameter.Operand.Opr_Maior
                    .Where.Mes_pls.Value = CDate(mes)
                End If

                ' This Volta instance only supplies a Status_vo where parameter, with both Value
                ' and Operator set to NotNull, which is then added to the PlanServ query.
                Dim objVolta As New Volta
                objVolta.Where.Status_vo.Value = DAL.WhereParameter.Operand.NotNull
                objVolta.Where.Status_vo.Operator = DAL.WhereParameter.Operand.NotNull
                .Query.AddWhereParemeter(objVolta.Where.Status_vo)

                ' The default processo of 0, or any negative value, leaves out the process filter,
                ' so every process for the company and obra is considered.
                If (processo > 0) Then
                    Dim objEstoqueTemp As New EstoqueTemp
                    objEstoqueTemp.Where.NumProc_tmp.Value = processo
                    .Query.AddWhereParemeter(objEstoqueTemp.Where.NumProc_tmp)
                End If

                ' Opr_Maior with value 0 keeps only plan rows with a positive quantity.
                .Where.Qdade_pls.Value = 0
                .Where.Qdade_pls.Operator = DAL.WhereParameter.Operand.Opr_Maior

                .Query.AddOrderBy("Mes_pls", DAL.WhereParameter.Dir.ASC)
                ' Load("AND") combines every where parameter set above with AND before executing,
                ' so all conditions must hold together.
                .Query.Load("AND")

                Return objPlanServ

            End With

        Catch ex As Exception
            ' The bare Throw rethrows with the original stack trace; nothing is handled here.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Follows the same pattern as the PlanServ query, but for CompIns rows, with no month filter.
    ''' The EstoqueTemp join also matches the input (Ins_tmp), so only compositions whose exact
    ''' input sits in temporary stock are returned.
    ''' </summary>
    Private Function ConsultarInsumoTransfEstoqueTemp(ByVal empresa As String, ByVal obra As String, Optional ByVal processo As Integer = 0) As CompIns
        Try

            Dim objCompIns As New CompIns
            With objCompIns
                .Query.Distinct = True
                .Query.AddResultColumn("Empresa_cins")
                .Query.AddResultColumn("Obra_cins")
                .Query.AddResultColumn("Item_cins")
                .Query.AddResultColumn("Prod_cins")
                .Query.AddResultColumn("Contrato_cins")
                .Query.AddResultColumn("Comp_cins")
                .Query.AddResultColumn("Ins_cins")
                .Query.AddResultColumn("Mes_cins")
                .Query.AddResultColumn("Coef_cins")
                .Query.AddResultColumn("CoefOri_cins")
                .Query.AddResultColumn("Preco_cins")
                .Query.AddResultColumn("EmpresaI_Cins")
                .Query.AddResultColumn("PrecoRealizado_Cins")
                .Query.AddResultColumn("PrecoSaldo_Cins")
                .Query.AddResultColumn("ValorAjuste_Cins")
                .Query.AddResultColumn("ValorComp_cins")
                .Query.AddResultColumn("ValorEstorno_Cins")
                .Query.AddResultColumn("Anexos_Cins")

                .Joins.Add("EstoqueTemp", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("EstoqueTemp").Empresa_cins.JoinColumn = "Empresa_tmp"
                .Joins("EstoqueTemp").Obra_cins.JoinColumn = "Obra_tmp"
                .Joins("EstoqueTemp").Item_cins.JoinColumn = "Item_tmp"
                .Joins("EstoqueTemp").Prod_cins.JoinColumn = "Prod_tmp"
                .Joins("EstoqueTemp").Contrato_cins.JoinColumn = "Contrato_tmp"
                .Joins("EstoqueTemp").Comp_cins.JoinColumn = "Comp_tmp"
                .Joins("EstoqueTemp").Ins_cins.JoinColumn = "Ins_tmp"

                .Joins.Add("Volta", DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("Volta").Empresa_cins.JoinColumn = "Empresa_vo"
                .Joins("Volta").Obra_cins.JoinColumn = "Obra_vo"
                .Joins("Volta").Mes_cins.JoinColumn = "Mes_vo"

                .Where.Empresa_cins.Value = empresa
                .Where.Obra_cins.Value = obra

                Dim objVolta As New Volta
                objVolta.Where.Status_vo.Value = DAL.WhereParameter.Operand.NotNull
                objVolta.Where.Status_vo.Operator = DAL.WhereParameter.Operand.NotNull
                .Query.AddWhereParemeter(objVolta.Where.Status_vo)

                If (processo > 0) Then
                    Dim objEstoqueTemp As New EstoqueTemp
                    objEstoqueTemp.Where.NumProc_tmp.Value = processo
                    .Query.AddWhereParemeter(objEstoqueTemp.Where.NumProc_tmp)
                End If

                .Query.Load("AND")

                Return objCompIns
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a failed ResultadoExecucao for an error code. Only code 0 fills Mensagem, with
    ''' complemento inserted in the second line. Any other code returns Sucesso = False with no
    ''' message set.
    ''' </summary>
    Public Function RetornarMensagemExcecao(ByVal codigo As Integer, ByVal complemento As String) As Comp.ResultadoExecucao

        Dim executado As New Comp.ResultadoExecucao
        executado.Sucesso = False

        Select Case codigo
            Case 0
                executado.Mensagem = "Houve uma instabilidade ao transferir o estoque!" & vbCrLf
                executado.Mensagem &= String.Format("SI aprovada não existe mais ou não possui saldo para transferir o estoque: {0}", complemento) & vbCrLf
                executado.Mensagem &= "Tente novamente e caso persista, entre em contato com o suporte."
        End Select

        Return executado
    End Function

    ''' <summary>
    ''' Loads the unmoved EstoqueTemp rows of one month, joined to process parameters, inputs and
    ''' the plan total, and returns the raw stored price as PrecoBruto.
    ''' </summary>
    Public Function ConsultarEstoqueNaoAcompanhado(ByVal empresa As Integer, ByVal obra As String, ByVal mes As String, Optional ByVal processo As Integer = 0) As EstoqueTemp
        Dim str As New StringBuilder

        Try
            ' Preco_tmp is returned net of the ItemProcSI discount and surcharge, each prorated by
            ' the row's share of the SI line total. For example, with Preco_tmp 50, a line total
            ' of 200, a discount of 20 and a surcharge of 8, the factor is 0.25, giving 50 - 5 + 2
            ' = 47. When there is no ItemProcSI match or its total is 0, NULLIF and COALESCE turn
            ' both adjustments into 0 and the price stays unchanged.
            str.Append("SELECT Empresa_tmp, Obra_tmp, Item_tmp, Prod_tmp, Contrato_tmp, Comp_tmp, Ins_tmp, Mes_tmp, Qtde_tmp, Preco_tmp AS PrecoBruto,
                                  Preco_tmp - COALESCE(ips.ValDesconto_itsi * (Preco_tmp/NULLIF(ips.Preco_itsi, 0)), 0) + COALESCE(ips.ValAcrescimo_itsi * (Preco_tmp/NULLIF(ips.Preco_itsi, 0)), 0) AS Preco_tmp,  NumProc_tmp, InsumoProc_tmp,")
            ' A SELECT-list alias is not visible elsewhere in the same SELECT list, so Total
            ' rounds quantity times the stored Preco_tmp column rather than the adjusted price.
            ' QtdeAd comes from an OUTER APPLY over a COUNT, which always yields one row, so it is
            ' 0 when the process has no advances.
            str.Append(" ROUND((Qtde_tmp * Preco_tmp), 2) AS Total, COALESCE(ValidarCusto_plt,0) AS ValidarCustoServico, G1G2_ins AS G1G2_tmp, Tipo_ins AS TipoIns_tmp, Adiantamento.QtdeAd, ApropDataPgto_procpar ")
            str.Append(" FROM EstoqueTemp")
            str.Append(" INNER JOIN DadosProcParam ON EstoqueTemp.Empresa_tmp = DadosProcParam.Empresa_ProcPar AND EstoqueTemp.Obra_tmp = DadosProcParam.Obra_ProcPar AND EstoqueTemp.NumProc_tmp = DadosProcParam.NumProc_ProcPar ")
            str.Append(" INNER JOIN Insumos ON Empresa_ins = Empresa_tmp AND Obra_ins = Obra_tmp AND Cod_ins = Ins_tmp")
            str.Append(" INNER JOIN PlanTotal ON Empresa_plt = Empresa_tmp AND Obra_plt = Obra_tmp AND Serv_plt = Comp_tmp AND Item_plt = Item_tmp AND Contrato_plt = Contrato_tmp AND Prod_plt = Prod_tmp")
            str.Append(" OUTER APPLY (SELECT COUNT(Num_adcont) AS QtdeAd FROM AdiantamentoContrato WHERE Empresa_adcont = Empresa_tmp AND Obra_adcont = Obra_tmp AND NumProc_adcont = NumProc_tmp) Adiantamento")
            ' Matches ItemProcSI on every key of the stock row, including month, input, process
            ' input and process number. If several SI rows match, the stock row is repeated once
            ' per match.
            str.Append(" OUTER APPLY (SELECT ips.Qtde_itsi * ips.Preco_itsi Preco_itsi, ips.ValDesconto_itsi, ips.ValAcrescimo_itsi
                                         FROM ItemProcSI AS ips WITH(NOLOCK)
				                         WHERE ips.Empresa_itsi = EstoqueTemp.Empresa_tmp
				                         AND ips.Obra_itsi = EstoqueTemp.Obra_tmp
                                         AND ips.Prod_itsi = Estoquetemp.Prod_tmp
				                         AND ips.Contrato_itsi = EstoqueTemp.Contrato_tmp
				                         AND ips.Item_itsi = EstoqueTemp.Item_tmp
				                         AND ips.Comp_itsi = EstoqueTemp.Comp_tmp
				                         AND ips.InsumoProc_itsi = EstoqueTemp.InsumoProc_tmp
				                         AND ips.InsumoPL_itsi = EstoqueTemp.Ins_tmp
				                         AND ips.PLMes_itsi = EstoqueTemp.Mes_tmp
                                         AND ips.NumProc_itsi = NumProc_tmp) ips")


            ' empresa is an Integer and goes in unquoted. Single quotes in obra are doubled before
            ' it is placed inside quotes. EstSai_tmp = 0 together with a positive quantity times
            ' price keeps only rows that are still to move and carry a value.
            str.AppendFormat(" WHERE Empresa_tmp = {0} AND Obra_tmp = '{1}' AND Mes_tmp = '{2}' AND EstSai_tmp = 0 AND Qtde_tmp * Preco_tmp > 0", empresa, Replace(obra, "'", "''"), Format(CDate(mes), "MM/dd/yyyy"))

            If (processo > 0) Then
                ' processo is an Integer, so it is formatted straight into the SQL text.
                str.AppendFormat(" AND NumProc_tmp = {0}", processo)
            End If

            Dim objEstoqueTemp As New EstoqueTemp
            ' The finished SQL text is passed to loadDefaultView, and the populated entity is
            ' returned to the caller.
            objEstoqueTemp.loadDefaultView(str.ToString())

            Return objEstoqueTemp

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same base query as ConsultarEstoqueNaoAcompanhado, but Preco_tmp is the raw stored price
    ''' with no SI adjustment. Only processes whose ApropDataPgto_procpar is nonzero are kept.
    ''' </summary>
    Public Function ConsultarEstoqueNaoAcompanhadoProcApropCustoDtPagamento(ByVal empresa As Integer, ByVal obra As String, ByVal mes As String, Optional ByVal processo As Integer = 0) As EstoqueTemp
        Try
            Dim str As New StringBuilder

            str.Append("SELECT Empresa_tmp, Obra_tmp, Item_tmp, Prod_tmp, Contrato_tmp, Comp_tmp, Ins_tmp, Mes_tmp, Qtde_tmp, Preco_tmp, NumProc_tmp, InsumoProc_tmp,")
            str.Append(" ROUND((Qtde_tmp * Preco_tmp), 2) AS Total, COALESCE(ValidarCusto_plt,0) AS ValidarCustoServico, G1G2_ins AS G1G2_tmp, Tipo_ins AS TipoIns_tmp, Adiantamento.QtdeAd")
            str.Append(" FROM EstoqueTemp")

            str.Append(" INNER JOIN Insumos ON Empresa_ins = Empresa_tmp AND Obra_ins = Obra_tmp AND Cod_ins = Ins_tmp")
            str.Append(" INNER JOIN DadosProcParam ON Empresa_tmp = Empresa_ProcPar AND Obra_tmp = Obra_ProcPar AND NumProc_tmp = NumProc_ProcPar ")
            str.Append(" INNER JOIN PlanTotal ON Empresa_plt = Empresa_tmp AND Obra_plt = Obra_tmp AND Serv_plt = Comp_tmp AND Item_plt = Item_tmp AND Contrato_plt = Contrato_tmp AND Prod_plt = Prod_tmp")
            str.Append(" OUTER APPLY (SELECT COUNT(Num_adcont) AS QtdeAd FROM AdiantamentoContrato WHERE Empresa_adcont = Empresa_tmp AND Obra_adcont = Obra_tmp AND NumProc_adcont = NumProc_tmp) Adiantamento")
            str.AppendFormat(" WHERE Empresa_tmp = {0} AND Obra_tmp = '{1}' AND Mes_tmp = '{2}' AND ApropDataPgto_procpar <> 0 AND EstSai_tmp = 0 AND Qtde_tmp * Preco_tmp > 0", empresa, Replace(obra, "'", "''"), Format(CDate(mes), "MM/dd/yyyy"))

            If (processo > 0) Then
                str.AppendFormat(" AND NumProc_tmp = {0}", processo)
            End If

            Dim objEstoqueTemp As New EstoqueTemp
            objEstoqueTemp.loadDefaultView(str.ToString())

            Return objEstoqueTemp

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Extends the payment-date query so a stock row is kept only when its process has at least one
    ''' ContasPagas payment whose month matches Mes_tmp.
    ''' </summary>
    Public Function ConsultarEstNaoAcompProcApropCustoDtPagamentoComContasPagas(ByVal empresa As Integer, ByVal obra As String, ByVal mes As String, Optional ByVal processo As Integer = 0) As EstoqueTemp
        Try
            Dim str As New StringBuilder

            str.Append("SELECT Empresa_tmp, Obra_tmp, Item_tmp, Prod_tmp, Contrato_tmp, Comp_tmp, Ins_tmp, Mes_tmp, Qtde_tmp, Preco_tmp, NumProc_tmp, InsumoProc_tmp,")
            str.Append(" ROUND((Qtde_tmp * Preco_tmp), 2) AS Total, COALESCE(ValidarCusto_plt,0) AS ValidarCustoServico, G1G2_ins AS G1G2_tmp, Tipo_ins AS TipoIns_tmp, Adiantamento.QtdeAd")
            str.Append(" FROM EstoqueTemp")
            str.Append(" INNER JOIN Insumos ON Empresa_ins = Empresa_tmp AND Obra_ins = Obra_tmp AND Cod_ins = Ins_tmp")
            str.Append(" INNER JOIN DadosProcParam ON Empresa_tmp = Empresa_ProcPar AND Obra_tmp = Obra_ProcPar AND NumProc_tmp = NumProc_ProcPar ")
            str.Append(" INNER JOIN PlanTotal ON Empresa_plt = Empresa_tmp AND Obra_plt = Obra_tmp AND Serv_plt = Comp_tmp AND Item_plt = Item_tmp AND Contrato_plt = Contrato_tmp AND Prod_plt = Prod_tmp")
            str.Append(" OUTER APPLY (SELECT COUNT(Num_adcont) AS QtdeAd FROM AdiantamentoContrato WHERE Empresa_adcont = Empresa_tmp AND Obra_adcont = Obra_tmp AND NumProc_adcont = NumProc_tmp) Adiantamento")
            ' The payment date is rebuilt as month, '/01/', year text and cast to DATETIME. For
            ' example, a payment on the 17th of month 5 becomes day 1 of month 5. The result only
            ' equals Mes_tmp when Mes_tmp holds the first day of that month, and the text is read
            ' under the session's date format. COUNT in CROSS APPLY always returns one row, so the
            ' filtering happens through QtdeCp > 0 in the WHERE clause.
            str.Append(" CROSS APPLY(SELECT COUNT(1)  AS QtdeCp 
                                          FROM ContasPagas
                                         WHERE Empresa_pag = Empresa_tmp
                                           AND CAST(CAST(MONTH(ContasPagas.DataPag_pag) AS VARCHAR(2)) + '/' + '01' + '/' + CAST(YEAR(ContasPagas.DataPag_pag) AS VARCHAR(4)) AS DATETIME) = EstoqueTemp.Mes_tmp
                                           AND ObraProc_Pag = Obra_tmp
                                           AND NumProc_Pag = NumProc_tmp) AS ContasPagas ")
            str.AppendFormat(" WHERE Empresa_tmp = {0} AND Obra_tmp = '{1}' AND Mes_tmp = '{2}' AND ApropDataPgto_procpar <> 0 AND EstSai_tmp = 0 AND Qtde_tmp * Preco_tmp > 0 AND ContasPagas.QtdeCp > 0 ", empresa, Replace(obra, "'", "''"), Format(CDate(mes), "MM/dd/yyyy"))

            If (processo > 0) Then
                str.AppendFormat(" AND NumProc_tmp = {0}", processo)
            End If

            Dim objEstoqueTemp As New EstoqueTemp
            objEstoqueTemp.loadDefaultView(str.ToString())

            Return objEstoqueTemp

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns SiPend rows that share company, obra, item, contract, product, composition and input
    ''' with some EstoqueTemp row. DISTINCT removes the duplicates that arise when several stock
    ''' rows match the same SI row. Exceptions from loading propagate directly because there is no
    ''' Try block.
    ''' </summary>
    Public Function ConsultarSiPendComEstoqueTempParaTransferencia(ByVal empresa As Integer, ByVal obra As String, ByVal mes As String, Optional ByVal processo As Integer = 0, Optional ByVal consultarMesmoMes As Boolean = False) As SiPend
        Dim sql As New Text.StringBuilder
        Dim objSipend As New Repositorio.SiPend

        sql.Append(" SELECT DISTINCT Empresa_si, Obra_si, Item_si, Contrato_si, Prod_si, Comp_si, Ins_si, PlMes_si, Qdade_si, Preco_si")
        sql.Append(" FROM SiPend")
        sql.Append("     INNER JOIN EstoqueTemp")
        sql.Append("     ON Empresa_tmp = Empresa_si")
        sql.Append("     AND Obra_tmp = Obra_si")
        sql.Append("     AND Item_tmp = Item_si")
        sql.Append("     AND Contrato_tmp = Contrato_si")
        sql.Append("     AND Prod_tmp = Prod_si")
        sql.Append("     AND Comp_tmp = Comp_si")
        sql.Append("     AND Ins_tmp = Ins_si")
        ' Placeholder {3} inserts "=" when consultarMesmoMes is set, limiting results to the given
        ' month; otherwise it inserts ">", taking only later months. This mirrors the month choice
        ' in ConsultarPlanejTransfEstoqueTemp.
        sql.AppendFormat(" WHERE Empresa_si = {0} AND Obra_si = '{1}' AND PlMes_si {3} '{2}'", empresa, Replace(obra, "'", "''"), (Format(CDate(mes), "MM/dd/yyyy")), If(consultarMesmoMes, "=", ">"))

        If processo > 0 Then
            ' The process filter applies to the joined EstoqueTemp rows, so an SI row is kept if
            ' any matching stock row belongs to that process.
            sql.Append($" AND NumProc_tmp = {processo} ")
        End If

        ' Ordering by company, obra and then month returns SI rows from the earliest month first.
        sql.Append(" ORDER BY Empresa_si, Obra_si, PlMes_si")

        objSipend.loadDefaultView(sql.ToString)

        Return objSipend
    End Function

End Class
