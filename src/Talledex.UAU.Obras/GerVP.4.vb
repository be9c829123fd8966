' Undoes planned internal sales, lowers planned quantities, deletes planned-sale rows and links
' sales to processes for a company and construction site. Internal sales are rows of PlanVenProd
' that are joined to pending SIPend rows on company, site, input and month, and that still have
' zero sold quantity. Reversal queues SQL commands in a ProjecaoSI and runs them together, with
' the quantity updates before the deletes. Single-sale deletion removes dependent rows first:
' PlanRecProd, then VendaPlanejParametro, then PlanVenProd. The query methods return an unloaded
' entity query, a loaded entity or a recordset for the caller to read.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports UAUADODB

Partial Public Class GerVP

#Region "Insercao autromatica ixberia"
    ''' <summary>
    ''' Reverses every internal planned sale that matches the filters. It subtracts the summed sale
    ''' quantity from PlanVen per month and from PlanProd per product and contract. Then it deletes
    ''' the matching PlanRecProd, VendaPlanejParametro and PlanVenProd rows. The five commands are
    ''' queued in order and run by one ExecutarComandos call. A zero or empty optional argument
    ''' means that filter is not applied.
    ''' </summary>
    Public Function EstornarVendaInternaPlanejada(ByVal codEmpresa As Short, ByVal codObra As String, Optional ByVal mesPl As String = "", Optional ByVal codProduto As Integer = 0, Optional ByVal codContrato As Integer = 0, Optional ByVal codItem As String = "", Optional ByVal codComposicao As String = "", Optional ByVal codInsumo As String = "") As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim sb As New StringBuilder
        Dim sbSubQuery As New StringBuilder
        Dim where As String = ""

        Dim daoEmpresas As New SqlClientEntity

        Dim selectFields As String
        Dim groupBy As String
        Dim tables As String


        Dim projSI As New ProjecaoSI

        Try

            ' Sums Qdade_pv per company, site, month, product and contract. For example, two
            ' matching sales of 3 and 2 in the same month and contract give 5, which is subtracted
            ' once from the matching PlanVen row.
            selectFields = "Empresa_pv, Obra_pv, Mes_pv, Prod_pv, Contrato_pv, " & _
                           "COALESCE(SUM(Qdade_pv), 0) AS Qdade_pv"

            groupBy = "Empresa_pv, Obra_pv, Mes_pv, Prod_pv, Contrato_pv"

            tables = " PlanVenProd "
            ' SIPend is grouped by company, site, input and month before the join. Each
            ' PlanVenProd row therefore meets at most one SI row, so several pending SI rows for
            ' the same key cannot repeat a sale and inflate the SUM.
            tables += " INNER JOIN ("
            tables += " SELECT Empresa_si, Obra_si, Ins_si, PlMes_si "
            tables += " FROM SIPend "
            tables += " WHERE Empresa_si = " & codEmpresa
            ' Single quotes are doubled because the values are placed straight into the SQL text.
            tables += " AND Obra_si = '" & Replace(codObra, "'", "''") & "'"
            If mesPl <> "" Then
                ' Date.Parse throws on a string it cannot parse, which leaves through the Catch. A
                ' value equal to Date.MinValue leaves the month unfiltered. The month is written
                ' as MM/dd/yyyy in the SQL.
                If Not Date.Parse(mesPl).Equals(Date.MinValue) Then
                    tables += " AND PlMes_si = '" & Format(CDate(mesPl), "MM/dd/yyyy") & "' "
                End If
            End If
            ' For an Integer, Nothing equals 0, so a product or contract code of 0 applies no
            ' filter.
            If codProduto <> Nothing Then
                tables += " AND Prod_si = " & codProduto
            End If
            If codContrato <> Nothing Then
                tables += " AND Contrato_si = " & codContrato
            End If
            If codItem <> "" Then
                tables += " AND Item_si = '" & Replace(codItem, "'", "''") & "' "
            End If
            If codComposicao <> "" Then
                tables += " AND Comp_si = '" & Replace(codComposicao, "'", "''") & "' "
            End If
            If codInsumo <> "" Then
                tables += " AND Ins_si = '" & Replace(codInsumo, "'", "''") & "' "
            End If
            tables += " GROUP BY Empresa_si, Obra_si, Ins_si, PlMes_si "
            tables += " ) AS SIInterna "
            tables += " ON EmpresaSi_pv = Empresa_si"
            tables += " AND ObraSi_pv = Obra_si"
            tables += " AND InsumoSI_pv = Ins_si"
            tables += " AND Mes_pv = PlMes_si"

            ' Only sales linked to this company and site through the SI columns, and not yet sold
            ' (QtdeVen_pv = 0), are affected.
            where = " EmpresaSi_pv = " & codEmpresa
            where += " And ObraSi_pv = '" & Replace(codObra, "'", "''") & "'"
            where += " AND QtdeVen_pv = 0"

            sbSubQuery.Clear()
            sbSubQuery.Append(" SELECT " & selectFields & " FROM " & tables & " WHERE " & where & " GROUP BY " & groupBy)


            sb.Clear()
            sb.Append(" UPDATE PlanVen Set Qdade_plv = Qdade_plv - Qdade_pv")
            sb.Append(" FROM PlanVen")
            sb.Append("    INNER JOIN(" & sbSubQuery.ToString() & ") AS Resultado")
            sb.Append(" ON Empresa_plv = Empresa_pv")
            sb.Append(" AND Obra_plv = Obra_pv")
            sb.Append(" AND Mes_plv = Mes_pv")
            sb.Append(" AND Contrato_plv = Contrato_pv")
            sb.Append(" AND Prod_plv = Prod_pv ")

            ' Both updates read PlanVenProd through the subquery, so they are queued before the
            ' PlanVenProd delete. If the rows were deleted first, the updates would find nothing
            ' to subtract.
            projSI.AdicionarComando(sb.ToString())

            sb.Clear()
            sb.Append(" UPDATE PlanProd Set QtdeVen_ppl = QtdeVen_ppl - Qdade_pv")
            sb.Append(" FROM PlanProd")
            ' Month is left out of the grouping, so PlanProd loses the total across all months.
            ' For example, 3 in one month and 2 in the next lower QtdeVen_ppl by 5.
            sb.Append("    INNER JOIN( SELECT Empresa_pv, Obra_pv, Prod_pv, Contrato_pv, COALESCE(SUM(Qdade_pv), 0) AS Qdade_pv FROM " & tables & " WHERE " & where & " GROUP BY Empresa_pv, Obra_pv, Prod_pv, Contrato_pv) AS Resultado")
            sb.Append(" ON Empresa_ppl = Empresa_pv")
            sb.Append(" AND Obra_ppl = Obra_pv")
            sb.Append(" AND Contrato_ppl = Contrato_pv")
            sb.Append(" AND Prod_ppl = Prod_pv ")

            projSI.AdicionarComando(sb.ToString())

            sbSubQuery.Clear()
            ' Without SUM, grouping on the full sale key gives one row per distinct planned sale,
            ' which the three deletes use for matching.
            selectFields = "Empresa_pv, Obra_pv, Mes_pv, Prod_pv, Contrato_pv, Plano_pv, NVen_pv, DtVen_pv"
            groupBy = "Empresa_pv, Obra_pv, Mes_pv, Prod_pv, Contrato_pv, Plano_pv, NVen_pv, DtVen_pv"
            sbSubQuery.Append(" SELECT " & selectFields & " FROM " & tables & " WHERE " & where & " GROUP BY " & groupBy)

            sb.Clear()
            ' Receipts and parameters of a sale are deleted before the sale itself. After the
            ' PlanVenProd delete, this same subquery would no longer return those sales.
            sb.Append(" DELETE FROM PlanRecProd")
            sb.Append(" FROM PlanRecProd")
            sb.Append("    INNER JOIN(" & sbSubQuery.ToString() & ") AS Resultado")
            sb.Append(" ON Empresa_pr = Empresa_pv")
            sb.Append(" AND Obra_pr = Obra_pv")
            sb.Append(" AND Contrato_pr = Contrato_pv")
            sb.Append(" AND Prod_pr = Prod_pv ")
            sb.Append(" AND Mes_pr = Mes_pv ")
            sb.Append(" AND Venda_pr = NVen_pv ")
            sb.Append(" AND DtVen_Pr = DtVen_pv ")
            sb.Append(" AND Plano_pr = Plano_pv ")
            projSI.AdicionarComando(sb.ToString())

            sb.Clear()
            sb.Append(" DELETE FROM VendaPlanejParametro")
            sb.Append(" FROM VendaPlanejParametro")
            sb.Append("    INNER JOIN(" & sbSubQuery.ToString() & ") AS Resultado")
            sb.Append(" ON Empresa_vpp = Empresa_pv")
            sb.Append(" AND Obra_vpp = Obra_pv")
            sb.Append(" AND Contrato_vpp = Contrato_pv")
            sb.Append(" AND Prod_vpp = Prod_pv ")
            sb.Append(" AND Mes_vpp = Mes_pv ")
            sb.Append(" AND Nven_vpp = NVen_pv ")
            sb.Append(" AND DataVen_vpp = DtVen_pv ")
            sb.Append(" AND Plano_vpp = Plano_pv ")
            projSI.AdicionarComando(sb.ToString())

            sb.Clear()
            ' Runs last because it removes the rows that every earlier subquery reads. The columns
            ' are qualified because the derived table reuses PlanVenProd column names.
            sb.Append(" DELETE FROM PlanVenProd")
            sb.Append(" FROM PlanVenProd")
            sb.Append("    INNER JOIN(" & sbSubQuery.ToString() & ") AS Resultado")
            sb.Append(" ON PlanVenProd.Empresa_pv = Resultado.Empresa_pv")
            sb.Append(" AND PlanVenProd.Obra_pv = Resultado.Obra_pv")
            sb.Append(" AND PlanVenProd.Contrato_pv = Resultado.Contrato_pv")
            sb.Append(" AND PlanVenProd.Prod_pv = Resultado.Prod_pv ")
            sb.Append(" AND PlanVenProd.Mes_pv = Resultado.Mes_pv ")
            sb.Append(" AND PlanVenProd.Nven_pv = Resultado.NVen_pv ")
            sb.Append(" AND PlanVenProd.DtVen_pv = Resultado.DtVen_pv ")
            sb.Append(" AND PlanVenProd.Plano_pv = Resultado.Plano_pv ")
            projSI.AdicionarComando(sb.ToString())


            projSI.ExecutarComandos()

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            ' Rethrows unchanged, so a returned result always has Sucesso set to True.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the PlanVen row for the given key and stores its quantity minus qtdeAbater. For
    ''' example, 10 minus 4 stores 6. When no row is found, nothing is changed and success is still
    ''' returned.
    ''' </summary>
    Public Function AbaterQtdPlanejamentoVendaMes(ByVal codEmpresa As Short, ByVal codObra As String, ByVal codProduto As Integer, ByVal codContrato As Integer, ByVal mesPl As DateTime, ByVal qtdeAbater As Double) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim gerPlan As New GerPlanejamento
        Dim planVenInfo As New PlanVenInfo
        Dim planVen As New PlanVen

        Try

            resultado.Sucesso = False

            ' The month is passed as text through CStr, so its format follows the current culture.
            planVen = gerPlan.ConsultarPlanVenPorChave(codEmpresa, codObra, CStr(mesPl), codProduto, codContrato)

            If planVen.RowCount > 0 Then

                planVenInfo = planVen.GetInfoData

                planVenInfo.Qdade_plv = planVenInfo.Qdade_plv - qtdeAbater

                gerPlan.AlterarPlanVen(planVenInfo)
            End If

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as the monthly version, but it lowers QtdeVen_ppl of the PlanProd row for
    ''' product and contract. A missing row leaves data untouched and still returns success.
    ''' </summary>
    Public Function AbaterQtdPlanejamentoProduto(ByVal codEmpresa As Short, ByVal codObra As String, ByVal codProduto As Integer, ByVal codContrato As Integer, ByVal qtdeAbater As Double) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim gerPlan As New GerPlanejamento
        Dim planProdInfo As New PlanProdInfo
        Dim planProd As New PlanProd

        Try

            resultado.Sucesso = False

            planProd = gerPlan.ConsultarPlanProd(codEmpresa, codObra, codProduto, codContrato)

            If planProd.RowCount > 0 Then

                planProdInfo = planProd.GetInfoData

                planProdInfo.QtdeVen_ppl = planProdInfo.QtdeVen_ppl - qtdeAbater

                gerPlan.AlterarPlanProd(planProdInfo)
            End If

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Deletes one planned sale and its dependents in order: receipts, then parameters, then the
    ''' sale row. It stops at the first step whose result is not successful and returns that result.
    ''' </summary>
    Public Function ExcluirVP(mesDaVP As Date, codProduto As Integer, codContrato As Integer, dataDaVenda As Date,
                              planoVP As String, numeroDaVP As String, codObra As String, codEmpresa As Short) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim gerPlan As New GerPlanejamento
        Dim planProdInfo As New PlanProdInfo
        Dim planProd As New PlanProd
        Try
            resultado = ExcluirRecebimentoVendaPlanRecProd(mesDaVP, codProduto, codContrato, dataDaVenda,
                              planoVP, numeroDaVP, codObra, codEmpresa)

            If Not resultado.Sucesso Then
                Return resultado
            End If

            resultado = ExcluirVendaPlanejParametro(mesDaVP, codProduto, codContrato, dataDaVenda,
                              planoVP, numeroDaVP, codObra, codEmpresa)

            If Not resultado.Sucesso Then
                Return resultado
            End If

            resultado = ExcluirPlanVenProd(mesDaVP, codProduto, codContrato, dataDaVenda,
                              planoVP, numeroDaVP, codObra, codEmpresa)
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Every key column of the sale is set as a condition, and DeleteFromQuery("AND") joins them
    ''' with AND. Only rows matching all eight values are deleted.
    ''' </summary>
    Public Function ExcluirRecebimentoVendaPlanRecProd(mesDaVP As Date, codProduto As Integer, codContrato As Integer, dataDaVenda As Date, planoVP As String, numeroDaVP As String, codObra As String, codEmpresa As Short) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim planRecProd As New PlanRecProd

        Try
            resultado.Sucesso = False

            With planRecProd
                .Where.Empresa_pr.Value = codEmpresa
                .Where.Obra_pr.Value = codObra
                .Where.Mes_pr.Value = mesDaVP
                .Where.Prod_pr.Value = codProduto
                .Where.Contrato_pr.Value = codContrato
                .Where.Venda_pr.Value = numeroDaVP
                .Where.DtVen_Pr.Value = dataDaVenda
                .Where.Plano_pr.Value = planoVP
                .Query.DeleteFromQuery("AND")
            End With

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same eight-column key as the receipt delete, mapped to the VendaPlanejParametro
    ''' column names.
    ''' </summary>
    Public Function ExcluirVendaPlanejParametro(mesDaVP As Date, codProduto As Integer, codContrato As Integer, dataDaVenda As Date, planoVP As String, numeroDaVP As String, codObra As String, codEmpresa As Short) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim vendaPlanejParam As New VendaPlanejParametro

        Try
            resultado.Sucesso = False

            With vendaPlanejParam
                .Where.Empresa_vpp.Value = codEmpresa
                .Where.Obra_vpp.Value = codObra
                .Where.Mes_vpp.Value = mesDaVP
                .Where.Prod_vpp.Value = codProduto
                .Where.Contrato_vpp.Value = codContrato
                .Where.Nven_vpp.Value = numeroDaVP
                .Where.DataVen_vpp.Value = dataDaVenda
                .Where.Plano_vpp.Value = planoVP
                .Query.DeleteFromQuery("AND")
            End With

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks the sale up by its full key before deleting, and the delete runs only when a row is
    ''' found. CInt throws if numeroDaVP is not numeric, and the dates are passed as
    ''' culture-dependent text.
    ''' </summary>
    Public Function ExcluirPlanVenProd(mesDaVP As Date, codProduto As Integer, codContrato As Integer, dataDaVenda As Date, planoVP As String, numeroDaVP As String, codObra As String, codEmpresa As Short) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim planVenProd As New PlanVenProd

        Dim gerPlan As New GerPlanejamento
        Try
            resultado.Sucesso = False

            planVenProd = gerPlan.ConsultarPlanVenProdPorChave(codEmpresa, codObra, CStr(mesDaVP), codProduto, codContrato, planoVP, CInt(numeroDaVP), CStr(dataDaVenda))
            If planVenProd.RowCount > 0 Then
                gerPlan.ExcluirPlanProd(planVenProd.GetInfoData)
            End If

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds, but does not load, a query for not-yet-sold internal sales of a company and site. It
    ''' joins SIPend on company, site, input and month. Grouping by every result column collapses
    ''' duplicates that arise when several SIPend rows match one sale. The caller adds filters and
    ''' loads it.
    ''' </summary>
    Public Function MontarConsultaVPInternaNaoUtilizada(ByVal codEmpresa As Short, ByVal codObra As String) As PlanVenProd
        Dim planVenProd As New PlanVenProd

        Try
            With planVenProd
                .Query.AddResultColumn("Empresa_pv")
                .Query.AddResultColumn("Obra_pv")
                .Query.AddResultColumn("Mes_pv")
                .Query.AddResultColumn("Prod_pv")
                .Query.AddResultColumn("Contrato_pv")
                .Query.AddResultColumn("Plano_pv")
                .Query.AddResultColumn("NVen_pv")
                .Query.AddResultColumn("DtVen_pv")
                .Query.AddResultColumn("Qdade_pv")
                .Query.AddResultColumn("Preco_pv")

                .Joins.Add("SIPend", JoinParameter.enumJoinType.InnerJoin)
                .Joins("SIPend").EmpresaSi_pv.JoinColumn = "Empresa_si"
                .Joins("SIPend").ObraSi_pv.JoinColumn = "Obra_si"
                .Joins("SIPend").InsumoSI_pv.JoinColumn = "Ins_si"
                .Joins("SIPend").Mes_pv.JoinColumn = "PlMes_si"

                .Where.EmpresaSi_pv.Value = codEmpresa
                .Where.ObraSi_pv.Value = codObra
                .Where.QtdeVen_pv.Value = 0
                .Query.AddGroupBy("Empresa_pv")
                .Query.AddGroupBy("Obra_pv")
                .Query.AddGroupBy("Mes_pv")
                .Query.AddGroupBy("Prod_pv")
                .Query.AddGroupBy("Contrato_pv")
                .Query.AddGroupBy("Plano_pv")
                .Query.AddGroupBy("NVen_pv")
                .Query.AddGroupBy("DtVen_pv")
                .Query.AddGroupBy("Qdade_pv")
                .Query.AddGroupBy("Preco_pv")
            End With

            Return planVenProd

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Applies optional SIPend filters on top of the built query and loads it with AND. A filter is
    ''' skipped for 0 or an empty string. The month goes through CDate directly, which throws on
    ''' text that is not a date.
    ''' </summary>
    Public Function ConsultarVPInternaNaoUtilizada(ByVal codEmpresa As Short, ByVal codObra As String, Optional ByVal mesPl As String = "", Optional ByVal codProduto As Integer = 0, Optional ByVal codContrato As Integer = 0, Optional ByVal codItem As String = "", Optional ByVal codComposicao As String = "", Optional ByVal codInsumo As String = "") As PlanVenProd
        Dim planVenProd As New PlanVenProd
        Dim planSiPend As New SiPend
        Try

            planVenProd = MontarConsultaVPInternaNaoUtilizada(codEmpresa, codObra)

            If mesPl <> "" Then
                ' planSiPend is used only to build where parameters for SIPend columns, which are
                ' added to the PlanVenProd query so they apply to the joined table.
                planSiPend.Where.PlMes_si.Operator = WhereParameter.Operand.Equal
                planSiPend.Where.PlMes_si.Value = CDate(mesPl)
                planVenProd.Query.AddWhereParemeter(planSiPend.Where.PlMes_si)
            End If
            If codProduto <> Nothing Then
                planSiPend.Where.Prod_si.Operator = WhereParameter.Operand.Equal
                planSiPend.Where.Prod_si.Value = codProduto
                planVenProd.Query.AddWhereParemeter(planSiPend.Where.Prod_si)
            End If
            If codContrato <> Nothing Then
                planSiPend.Where.Contrato_si.Operator = WhereParameter.Operand.Equal
                planSiPend.Where.Contrato_si.Value = codContrato
                planVenProd.Query.AddWhereParemeter(planSiPend.Where.Contrato_si)
            End If
            If codItem <> "" Then
                planSiPend.Where.Item_si.Operator = WhereParameter.Operand.Equal
                planSiPend.Where.Item_si.Value = codItem
                planVenProd.Query.AddWhereParemeter(planSiPend.Where.Item_si)
            End If
            If codComposicao <> "" Then
                planSiPend.Where.Comp_si.Operator = WhereParameter.Operand.Equal
                planSiPend.Where.Comp_si.Value = codComposicao
                planVenProd.Query.AddWhereParemeter(planSiPend.Where.Comp_si)
            End If
            If codInsumo <> "" Then
                planSiPend.Where.Ins_si.Operator = WhereParameter.Operand.Equal
                planSiPend.Where.Ins_si.Value = codInsumo
                planVenProd.Query.AddWhereParemeter(planSiPend.Where.Ins_si)
            End If
            planVenProd.Query.Load("AND")
            Return planVenProd

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método criado para trazer as VPs geradas por processo
    ''' </summary>
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="obra">Código da obra</param>
    ''' <param name="processo">Código do processo</param>
    ''' <returns>Recordset da consulta</returns>
    Public Function ConsultarVendaProcesso(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer) As UAUADODB.Recordset
        ' Lists the planned sales linked to a process. VincProcVend is joined to PlanVenProd on
        ' sale number and on the process company and site, and to PlanProd to bring Controle_ppl
        ' per product and contract.
        Dim sb As New StringBuilder
        Dim dao As New SqlClientEntity
        Try
            sb.Append(" SELECT Empresa_vpv, ObraVen_vpv, Venda_vpv, Prod_pv, Contrato_pv, InsumoSI_pv, Mes_pv, Controle_ppl, Plano_pv, NVen_pv, DtVen_pv")
            sb.Append(" FROM VincProcVend ")
            sb.Append(" INNER JOIN PlanVenProd ")
            sb.Append(" ON Empresa_pv = Empresa_vpv")
            sb.Append(" AND Obra_pv = ObraVen_vpv")
            sb.Append(" AND NumVenda_pv = Venda_vpv")
            sb.Append(" AND EmpresaSi_pv = EmpresaProc_vpv")
            sb.Append(" AND ObraSi_pv = ObraProc_vpv")
            sb.Append(" INNER JOIN PlanProd ")
            sb.Append(" ON Empresa_ppl = Empresa_vpv")
            sb.Append(" AND Obra_ppl = ObraVen_vpv")
            sb.Append(" AND Prod_ppl = Prod_pv")
            sb.Append(" AND Contrato_ppl = Contrato_pv")
            ' The site is quote-escaped, and the numeric arguments are formatted straight into the
            ' WHERE clause.
            sb.AppendFormat(" WHERE EmpresaProc_vpv = {0} AND ObraProc_vpv = '{1}' AND Proc_vpv = {2}", empresa, Replace(obra, "'", "''"), processo)

            Return dao.LoadSqlRecordset(sb.ToString())
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método para inserir o vínculo entre Venda e o Processo
    ''' </summary>
    ''' <param name="empresaVenda">Código da empresa</param>
    ''' <param name="numeroVenda">Número da venda</param>
    ''' <param name="obraVenda">Obra da Venda</param>
    ''' <param name="numeroProcesso">Número do processo</param>
    ''' <param name="obraProcesso">Obra do processo</param>
    ''' <param name="empresaProcesso">Código da empresa do processo</param>
    ''' <returns>Verdadeiro se inseriu</returns>
    Public Function InserirVinculoVendaProcesso(ByVal empresaVenda As Integer, ByVal numeroVenda As Integer, ByVal obraVenda As String, ByVal numeroProcesso As Integer, ByVal obraProcesso As String, ByVal empresaProcesso As Integer) As Boolean
        ' Writes one VincProcVend row linking a sale to a process. It returns True after the
        ' insert, and any database error is rethrown, so the method never returns False.
        Dim sb As New StringBuilder
        Dim dao As New SqlClientEntity
        Try
            sb.AppendLine(" INSERT INTO VincProcVend")
            sb.AppendLine(" (Empresa_vpv, Venda_Vpv, ObraVen_Vpv, Proc_Vpv, ObraProc_Vpv, EmpresaProc_Vpv)")
            ' The two site codes are quote-escaped, and the numbers are placed directly into the
            ' VALUES list.
            sb.AppendFormat(" VALUES({0}, {1}, '{2}', {3}, '{4}', {5})", empresaVenda, numeroVenda, Replace(obraVenda, "'", "''"), numeroProcesso, Replace(obraProcesso, "'", "''"), empresaProcesso)

            dao.ExecuteSql(sb.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
