' Builds SQL for stock rows in FEstoque, aggregated per company, work and item, and runs it
' through the data layer's entity objects with LoadDefaultView. CarregaEstoqueDisponivel runs the
' text from QueryCarregaEstoqueDisponivel, which builds it with the entity query builder and then
' appends raw SQL. CarregaEstoqueDisponivelPorProcesso packs one item into a "code|decimals/unit"
' entry and passes it to CarregaEstoqueDisponivelPorProcessoEListaDeInsumos, which writes its
' whole query by hand. ConsultarUnidadesEmEstoquePorInsumo combines a builder query with appended
' SQL to list units. Each query keeps only rows with Status_Est = 0 that have an ItemProcSi row
' with no VOLTA row for its company, work and month.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

<ComClass()>
Partial Public Class GerEstoque
    Implements IDisposable

    Private disposedValue As Boolean

    ''' <summary>
    ''' The arguments pass through unchanged, so the filters behave exactly as
    ''' QueryCarregaEstoqueDisponivel builds them; the returned FEstoque holds the grouped rows.
    ''' </summary>
    Public Function CarregaEstoqueDisponivel(ByVal codigoEmpresaObra As String,
                                             Optional ByVal codigoInsumos As String = "",
                                             Optional ByVal codigoCategorias As String = "",
                                             Optional ByVal codigosLocalizacao As String = "",
                                             Optional ByVal casaDecQtde As Integer = 0,
                                             Optional ByVal codigoUnidade As String = "") As FEstoque
        Dim Resultado As New FEstoque
        Resultado.LoadDefaultView(QueryCarregaEstoqueDisponivel(codigoEmpresaObra, codigoInsumos, codigoCategorias, codigosLocalizacao, casaDecQtde, codigoUnidade))
        Return Resultado
    End Function


    ''' <summary>
    ''' Returns SQL text and runs nothing. The builder produces SELECT, FROM, joins and WHERE. Raw
    ''' text is then appended that starts with "AND EXISTS", followed by a GROUP BY. The appended
    ''' text therefore depends on the generated SQL ending inside a WHERE clause.
    ''' </summary>
    Public Function QueryCarregaEstoqueDisponivel(ByVal codigoEmpresaObra As String,
                                                  Optional ByVal codigoInsumos As String = "",
                                                  Optional ByVal codigoCategorias As String = "",
                                                  Optional ByVal codigosLocalizacao As String = "",
                                                  Optional ByVal casaDecQtde As Integer = 0,
                                                  Optional ByVal codigoUnidade As String = "") As String
        ' This object is used only as a query builder and is never loaded.
        Dim objeto As New FEstoque
        Dim sbOutrosFiltros As New Text.StringBuilder
        With objeto
            .Query.AddResultColumn(.ColumnNames.Empresa_est)
            .Query.AddResultColumn(.ColumnNames.Obra_Est)
            .Query.AddResultColumn(.ColumnNames.Ins_Est)
            ' InsumosGeral is left-joined, so a stock item with no catalogue row gets this fixed
            ' text instead of NULL.
            .Query.AddResultExpression("COALESCE(InsumosGeral.Descr_ins, 'Insumo InexistEste')", InsumosGeral.ColumnNames.Descr_ins)
            .Query.AddResultColumn(Itens_Proc.ColumnNames.UnidProc_Item)
            .Query.AddResultColumn(InsumosGeral.ColumnNames.CapAplic_Ins)
            .Query.AddResultColumn(InsumosGeral.ColumnNames.Cap_ins)
            .Query.AddResultColumn(InsumosGeral.ColumnNames.Categ_ins)
            .Query.AddResultColumn(InsumosGeral.ColumnNames.CategMovFin_ins)
            .Query.AddResultColumn(CategoriasDeMovFin.ColumnNames.AtInat_cmf)

            ' With locations given, the quantity comes from the inner-joined LocalInsEstoque rows,
            ' so only located stock counts. Both branches alias the sum as Qtde_Est, so callers
            ' read one column name.
            If codigosLocalizacao = "" Then
                .Query.AddResultExpression("SUM(ROUND(" & .ColumnNames.Qtde_Est & ", CasaDecQtde_ProcPar))", .ColumnNames.Qtde_Est)
            Else
                .Query.AddResultExpression("SUM(ROUND(" & LocalInsEstoque.ColumnNames.QtdeEst_LocEst & ", CasaDecQtde_ProcPar))", .ColumnNames.Qtde_Est)
            End If
            ' Weighted average unit price, rounded to the process's price decimals. For example,
            ' 10 units at 2.00 and 30 at 4.00 give (20 + 120) / 40 = 3.50. The weights are always
            ' FEstoque quantities, even when location quantities are summed.
            .Query.AddResultExpression("ROUND((SUM((" & .ColumnNames.ValPrecoUnit_est & ") *(" & .ColumnNames.Qtde_est & ")) / SUM(" & .ColumnNames.Qtde_est & ")),CasaDecPreco_ProcPar)", .ColumnNames.ValPrecoUnit_est)
            ' This is the stock value, fixed at two decimals; the example above gives 140.00.
            .Query.AddResultExpression("ROUND(SUM(" & .ColumnNames.ValPrecoUnit_est & " * " & .ColumnNames.Qtde_est & "),2)", "Total")
            .Query.AddResultColumn(DadosProcParam.ColumnNames.CasaDecQtde_ProcPar)
            .Query.AddResultColumn(DadosProcParam.ColumnNames.CasaDecPreco_ProcPar)

            ' The inner join on all four columns drops stock rows that have no matching process
            ' item, and it supplies the unit used for grouping and filtering.
            .Joins.Add("Itens_Proc", JoinParameter.enumJoinType.Inner)
            .Joins("Itens_Proc").Empresa_est.JoinColumn = Itens_Proc.ColumnNames.Empresa_item
            .Joins("Itens_Proc").Obra_Est.JoinColumn = Itens_Proc.ColumnNames.ObraProc_Item
            .Joins("Itens_Proc").Ins_Est.JoinColumn = Itens_Proc.ColumnNames.CodInsProc_Item
            .Joins("Itens_Proc").NumProc_Est.JoinColumn = Itens_Proc.ColumnNames.NumProc_Item

            ' This is a left join, so CasaDecQtde_ProcPar may be NULL. SQL Server's ROUND then
            ' yields NULL, and that row adds nothing to the quantity SUM.
            .Joins.Add("DadosProcParam", JoinParameter.enumJoinType.Left)
            .Joins("DadosProcParam").Empresa_est.JoinColumn = DadosProcParam.ColumnNames.Empresa_ProcPar
            .Joins("DadosProcParam").Obra_Est.JoinColumn = DadosProcParam.ColumnNames.Obra_ProcPar
            .Joins("DadosProcParam").NumProc_Est.JoinColumn = DadosProcParam.ColumnNames.NumProc_ProcPar

            .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.Left)
            .Joins("InsumosGeral").Ins_Est.JoinColumn = InsumosGeral.ColumnNames.Cod_ins

            .Joins.Add("CategoriasDeMovFin", JoinParameter.enumJoinType.Left)
            ' CategoriasDeMovFin is reached through InsumosGeral's CategMovFin_ins, not through
            ' FEstoque, so it is NULL whenever the item row is missing.
            .Joins("CategoriasDeMovFin").AddJoinCondition(.Joins("InsumosGeral"), InsumosGeral.Parameters.CategMovFin_ins, WhereParameter.Operand.Equal).JoinColumn = CategoriasDeMovFin.ColumnNames.Codigo_cmf

            ' The company/work list is embedded as a literal with single quotes doubled and handed
            ' to fn_ListEmpObr with a comma separator. Its Empresa and Obra columns are
            ' inner-joined, so only stock of pairs it returns remains.
            .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(codigoEmpresaObra, "'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.Inner, True)
            .Joins("EmpObras").Empresa_est.JoinColumn = "Empresa"
            .Joins("EmpObras").Obra_Est.JoinColumn = "Obra"

            ' Quotes are removed, the text is split on commas and rejoined as quoted items:
            ' "01,02" becomes "'01','02'". That string is the value given with the DifferentLIKE
            ' operand on Categ_ins.
            If codigoCategorias <> "" Then
                .Joins.Add("CategoriasDeInsumo", JoinParameter.enumJoinType.Left)
                .Joins("CategoriasDeInsumo").AddJoinCondition(.Joins("InsumosGeral"), InsumosGeral.Parameters.Categ_ins, WhereParameter.Operand.Equal).JoinColumn = CategoriasDeInsumo.ColumnNames.Codigo_cger
                .Query.AddWhereParemeter(WhereParameter.Conj.UseDefault, InsumosGeral.ColumnNames.Categ_ins, Data.SqlDbType.VarChar, WhereParameter.Operand.DifferentLIKE, String.Format("'{0}'", String.Join("','", codigoCategorias.Replace("'", "").Split(","c).ToArray())))
            End If

            If codigoInsumos <> "" Then
                ' Unlike categories, the item list is passed as given, with no quote wrapping.
                .Query.AddWhereParemeter(WhereParameter.Conj.UseDefault, .ColumnNames.Ins_Est, Data.SqlDbType.VarChar, WhereParameter.Operand.DifferentLIKE, codigoInsumos)
            End If

            If codigosLocalizacao <> "" Then
                ' The inner join matches company, stock number and item, plus the unit taken from
                ' Itens_Proc. A stock row with several location rows contributes once per matching
                ' location to the quantity SUM.
                .joins.Add("LocalInsEstoque", JoinParameter.enumJoinType.Inner)
                .Joins("LocalInsEstoque").Empresa_est.JoinColumn = LocalInsEstoque.ColumnNames.Empresa_LocEst
                .Joins("LocalInsEstoque").NumEst_Est.JoinColumn = LocalInsEstoque.ColumnNames.NumEst_LocEst
                .Joins("LocalInsEstoque").Ins_Est.JoinColumn = LocalInsEstoque.ColumnNames.CodIns_LocEst
                .Joins("LocalInsEstoque").AddJoinCondition(.Joins("Itens_Proc"), Itens_Proc.Parameters.UnidProc_Item, WhereParameter.Operand.Equal).JoinColumn = LocalInsEstoque.ColumnNames.CodUn_LocEst
                .Query.AddWhereParemeter(WhereParameter.Conj.UseDefault, LocalInsEstoque.ColumnNames.CodLocArm_LocEst, Data.SqlDbType.VarChar, WhereParameter.Operand.DifferentLIKE, codigosLocalizacao)
            End If

            ' Zero, the default, or a negative value adds no filter on quantity decimals.
            If casaDecQtde > 0 Then
                .Query.AddWhereParemeter(WhereParameter.Conj.UseDefault, DadosProcParam.ColumnNames.CasaDecQtde_ProcPar, Data.SqlDbType.Int, WhereParameter.Operand.Equal, casaDecQtde)
            End If

            If codigoUnidade <> "" Then
                .Query.AddWhereParemeter(WhereParameter.Conj.UseDefault, Itens_Proc.ColumnNames.UnidProc_Item, Data.SqlDbType.VarChar, WhereParameter.Operand.DifferentLIKE, codigoUnidade)
            End If

            ' These two conditions are always set. That keeps the generated WHERE clause
            ' non-empty, which the appended "AND EXISTS" text needs.
            .Where.ControlaEst_Est.UseParameter = False
            .Where.ControlaEst_Est.Value = 1
            .Where.Status_Est.UseParameter = False
            .Where.Status_Est.Value = 0

            ' Keeps a stock row only when ItemProcSi has a row for the same company, work, process
            ' and item whose PLMes_itsi month has no VOLTA row for that company and work.
            sbOutrosFiltros.AppendLine("      AND EXISTS (
				   SELECT NULL
					 FROM ItemProcSi
					WHERE Empresa_itsi = Empresa_est
					  AND Obra_itsi = Obra_Est	
					  AND NumProc_itsi = NumProc_Est
					  AND InsumoProc_itsi = Ins_Est
					  AND NOT EXISTS (SELECT NULL 
										FROM VOLTA 
									   WHERE Empresa_vo = Empresa_itsi
				  						 AND Obra_vo = Obra_itsi
										 AND Mes_vo = PLMes_itsi)
                  )")

            ' This lists every result column that is not aggregated. A result column added above
            ' must also be added here, or SQL Server rejects the query.
            sbOutrosFiltros.AppendLine(" GROUP BY [Empresa_Est]
         ,[obra_est]
         ,[Ins_Est]
         ,[UnidProc_Item]
         ,[CasaDecQtde_ProcPar]
         ,[CasaDecPreco_ProcPar]
         ,[Descr_Ins]
         ,[CapAplic_Ins]
         ,[Cap_ins]
         ,[Categ_ins]
         ,[CategMovFin_ins], [AtInat_cmf] ")

        End With
        ' The order is fixed: generated SQL, then the EXISTS filter, then GROUP BY.
        Return objeto.Query.GenerateSQL() & vbCrLf & sbOutrosFiltros.ToString()
    End Function

    ''' <summary>
    ''' Packs a single entry as item|decimals/unit with quotes stripped. For example, "A1", 2 and
    ''' "UN" become "A1|2/UN". An empty unit gives "A1|2/", which the list query treats as matching
    ''' any decimals and unit. The Catch rethrows the original exception unchanged.
    ''' </summary>
    Public Function CarregaEstoqueDisponivelPorProcesso(ByVal codigoEmpresaObra As String, ByVal codigoInsumo As String, ByVal casaDecQtde As Integer, ByVal codigoUnidade As String, Optional ByVal codigosLocalizacao As String = "") As FEstoque
        Try
            Return CarregaEstoqueDisponivelPorProcessoEListaDeInsumos(codigoEmpresaObra, Replace(codigoInsumo & "|" & casaDecQtde & "/" & codigoUnidade, "'", ""), codigosLocalizacao)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' strItemQtdeCasaDecUnidade is a comma-separated list of item|decimals/unit entries. Rows are
    ''' grouped per item, process, stock number, NumCot, NumOC and location, and each row also
    ''' carries entry dates used for the earliest-date cut.
    ''' </summary>
    Public Function CarregaEstoqueDisponivelPorProcessoEListaDeInsumos(ByVal codigoEmpresaObra As String, ByVal strItemQtdeCasaDecUnidade As String, Optional ByVal codigosLocalizacao As String = "") As FEstoque

        Dim Resultado As New FEstoque
        Dim query As New Text.StringBuilder
        query.AppendLine("SELECT CodInsProc_Item, FEstoque.[NumCot_Est],
                               FEstoque.[NumOC_Est],
                               FEstoque.[NumProc_Est],
                               FEstoque.[NumEst_Est],
                               [CapAplic_Ins],
                               Itens_Proc.UnidProc_Item,
                               Desc_cger AS [DescCap],")

        ' Same choice as in the builder query: location quantities when locations are given, stock
        ' quantities otherwise, both aliased Qtde_Est.
        If String.IsNullOrEmpty(codigosLocalizacao) Then
            query.AppendLine(" SUM(ROUND(FEstoque.Qtde_Est, CasaDecQtde_ProcPar)) AS [Qtde_Est], ")
        Else
            query.AppendLine(" SUM(ROUND(lie.QtdeEst_LocEst, CasaDecQtde_ProcPar)) AS [Qtde_Est], ")
        End If

        ' The company/work list fills {0} with quotes doubled. Entrada is left-joined so
        ' MAX(DataCad_ent) can be reported per group. CAP is joined through CapAplic_Ins to
        ' provide Desc_cger, shown as DescCap.
        query.AppendLine(String.Format("ROUND((SUM((FEstoque.ValPrecoUnit_est) * (FEstoque.Qtde_est)) / SUM(FEstoque.Qtde_est)), CasaDecPreco_ProcPar) AS [ValPrecoUnit_est],
                               ROUND(SUM(FEstoque.ValPrecoUnit_est * FEstoque.Qtde_est), 2) AS [Total],
                               MAX(Entrada.DataCad_ent)            AS [DataCad_ent], f.DataCad_ent EntradaMaisAntiga, CasaDecQtde_ProcPar, lie.codlocarm_locest
                        FROM   FEstoque
                               INNER JOIN [Itens_Proc]     AS [Itens_Proc]
                                    ON  [FEstoque].[Empresa_est] = [Itens_Proc].[Empresa_item]
                                    AND [FEstoque].[Obra_Est] = [Itens_Proc].[ObraProc_Item]
                                    AND [FEstoque].[Ins_Est] = [Itens_Proc].[CodInsProc_Item]
                                    AND [FEstoque].[NumProc_Est] = [Itens_Proc].[NumProc_Item]
                               LEFT JOIN [DadosProcParam]  AS [DadosProcParam]
                                    ON  [FEstoque].[Empresa_est] = [DadosProcParam].[Empresa_ProcPar]
                                    AND [FEstoque].[Obra_Est] = [DadosProcParam].[Obra_ProcPar]
                                    AND [FEstoque].[NumProc_Est] = [DadosProcParam].[NumProc_ProcPar]
                               LEFT JOIN [InsumosGeral]    AS [InsumosGeral]
                                    ON  [FEstoque].[Ins_Est] = [InsumosGeral].[Cod_ins]
                               LEFT JOIN [Entrada]         AS [Entrada]
                                    ON  [FEstoque].[Empresa_est] = [Entrada].[Empresa_ent]
                                    AND [FEstoque].[Obra_Est] = [Entrada].[Obra_ent]
                                    AND [FEstoque].[NumProc_Est] = [Entrada].[NumProc_ent]
                                    AND [FEstoque].[NumOC_Est] = [Entrada].[NumOC_ent]
                                    AND [FEstoque].[Ins_Est] = [Entrada].[Ins_ent]
                               LEFT JOIN [CAP]             AS [CAP]
                                    ON  [InsumosGeral].[CapAplic_Ins] = [CAP].[Codigo_cger]
                               INNER JOIN (
                                        SELECT *
                                        FROM   fn_ListEmpObr('{0}', ',')
                                    )                      AS [EmpObras]
                                    ON  [FEstoque].[Empresa_est] = [EmpObras].[Empresa]
                                    AND [FEstoque].[Obra_Est] = [EmpObras].[Obra]", Replace(codigoEmpresaObra, "'", "''")))

        ' Left-joined, so without a location filter, stock with no location row stays, with a NULL
        ' location code. The unit match uses Itens_Proc's unit.
        query.AppendLine("LEFT JOIN LocalInsEstoque AS lie 
		                       ON lie.Empresa_LocEst = FEstoque.Empresa_est 
		                      AND lie.NumEst_LocEst = FEstoque.NumEst_Est
		                      AND lie.CodIns_LocEst = Festoque.Ins_Est
		                      AND lie.CodUn_LocEst = Itens_Proc.UnidProc_Item")

        ' For each row, f gets the earliest entry date among other stock rows of the same company,
        ' work, item and flags whose unit or quantity decimals differ. The ConfigGerais inner join
        ' leaves that date NULL unless setting WUtilizarPEPSAplicacaoEstoque is 'Sim'. MIN over no
        ' rows still returns one NULL row, so OUTER APPLY keeps every stock row. The lista join's
        ' ON clause continues in the next appended text.
        query.AppendLine(String.Format("OUTER APPLY (SELECT MIN(e.DataCad_ent) DataCad_ent 
					                    FROM FEstoque AS f
                                        INNER JOIN ConfigGerais 
					                    ON Configuracao_cfg = 'WUtilizarPEPSAplicacaoEstoque'
					                    AND Valor_cfg = 'Sim'
					                    INNER JOIN Itens_Proc AS ip
						                ON  f.[Empresa_est] = ip.[Empresa_item]
						                AND f.[Obra_Est] = ip.[ObraProc_Item]
						                AND f.[Ins_Est] = ip.[CodInsProc_Item]
						                AND f.[NumProc_Est] = ip.[NumProc_Item]
                                        LEFT JOIN DadosProcParam AS dpp
										ON  f.[Empresa_est] = [dpp].[Empresa_ProcPar]
										AND f.[Obra_Est] = [dpp].[Obra_ProcPar]
										AND f.[NumProc_Est] = [dpp].[NumProc_ProcPar]
						                LEFT JOIN Entrada AS e
						                ON  f.[Empresa_est] = e.[Empresa_ent]
						                AND f.[Obra_Est] = e.[Obra_ent]
						                AND f.[NumProc_Est] = e.[NumProc_ent]
						                AND f.[NumOC_Est] = e.[NumOC_ent]
						                AND f.[Ins_Est] = e.[Ins_ent]
					                    WHERE f.Empresa_est = Festoque.Empresa_est
					                    AND f.Obra_Est = Festoque.Obra_Est
					                    AND f.Ins_Est = Festoque.Ins_Est
					                    AND f.ControlaEst_Est = Festoque.ControlaEst_Est
					                    AND f.Status_Est = Festoque.Status_Est
					                    --AND f.NumProc_Est <> Festoque.NumProc_Est
					                    AND (ip.UnidProc_Item <> Itens_Proc.UnidProc_Item OR dpp.CasaDecQtde_ProcPar <> DadosProcParam.CasaDecQtde_ProcPar)
		                                --GROUP BY e.DataCad_ent
		                        ) f  
								INNER JOIN fn_ListForTableThreeFields('{0}', ',') AS lista
								ON festoque.ins_est = lista.Campo1", Replace(strItemQtdeCasaDecUnidade, "'", "''")))

        ' An entry with a trailing "/" has no unit, and then its rows are matched on item code
        ' alone. Each entry is checked on its own.
        query.AppendLine(" 
								                        AND (ISNULL(lista.Campo3, '') = ''
								                             OR (casadecqtde_procpar = lista.Campo2
								                        AND unidproc_item = lista.Campo3)) ")

        ' The last condition drops entries dated after f's earliest date. If f's date is day 10,
        ' an entry on day 12 is dropped and one on day 10 stays. When f is NULL, every row stays.
        ' A row with a NULL Entrada date and a non-NULL f date is dropped.
        query.AppendLine(" WHERE [FEstoque].[ControlaEst_Est] = 1
                               AND [FEstoque].[Status_Est] = 0
                               AND EXISTS (
                                       SELECT NULL
                                       FROM   ItemProcSi
                                       WHERE  Empresa_itsi         = FEstoque.Empresa_est
                                              AND Obra_itsi        = FEstoque.Obra_Est
                                              AND NumProc_itsi     = FEstoque.NumProc_Est
                                              AND InsumoProc_itsi = FEstoque.Ins_Est
                                              AND NOT EXISTS (
                                                      SELECT NULL
                                                      FROM   VOLTA
                                                      WHERE  Empresa_vo = Empresa_itsi
                                                             AND Obra_vo = Obra_itsi
                                                             AND Mes_vo = PLMes_itsi
                                                  )
                               )
	                        AND (Entrada.DataCad_ent <= f.DataCad_ent OR f.DataCad_ent IS NULL)")

        ' "L1,L2" becomes IN ('L1','L2'). Because lie is left-joined, this condition also removes
        ' stock that has no location row.
        If Not String.IsNullOrEmpty(codigosLocalizacao) Then
            query.AppendLine(String.Format(" AND CodLocArm_LocEst IN ('{0}') ", String.Join("','", Replace(codigosLocalizacao, "'", "''").Split(","c))))
        End If


        ' This must list every non-aggregated SELECT column, including f.DataCad_ent and the
        ' location code. Adding a column to the SELECT requires adding it here.
        query.AppendLine(" GROUP BY CodInsProc_Item, [Desc_cger], [CapAplic_Ins], Itens_Proc.UnidProc_Item, FEstoque.[NumEst_est], FEstoque.[NumProc_est], 
                                  FEstoque.[NumCot_est], FEstoque.[NumOC_est], [CasaDecQtde_ProcPar], f.DataCad_ent, CasaDecPreco_ProcPar, lie.codlocarm_locest ")


        ' This runs the hand-built text and fills Resultado with its rows.
        Resultado.LoadDefaultView(query.ToString)

        Return Resultado

    End Function

    ''' <summary>
    ''' Lists the distinct units, with descriptions, in which the given item appears on stock rows
    ''' of the listed company/work pairs. The builder produces the join from Unidade to Itens_Proc
    ''' to FEstoque. Raw text starting with INNER JOIN and its own WHERE is appended, so the builder
    ''' must add no WHERE condition of its own.
    ''' </summary>
    Public Function ConsultarUnidadesEmEstoquePorInsumo(ByVal codigoEmpresaObra As String, ByVal codigoInsumo As String) As Unidade
        Dim resultado As New Unidade
        Dim query As New Text.StringBuilder
        Try
            With resultado
                .Query.Distinct = True
                .Query.AddResultColumn(Itens_Proc.ColumnNames.UnidProc_Item)
                .Query.AddResultColumn(.ColumnNames.Descricao_Un)

                .Joins.Add("Itens_Proc", JoinParameter.enumJoinType.Inner)
                .Joins("Itens_Proc").Cod_Un.JoinColumn = Itens_Proc.ColumnNames.UnidProc_Item

                .Joins.Add("FEstoque", JoinParameter.enumJoinType.Inner)
                ' The four conditions tie FEstoque to Itens_Proc on company, work, process and
                ' item, so only units used by stocked process items appear.
                .Joins("FEstoque").AddJoinCondition(.Joins("Itens_Proc"), Itens_Proc.Parameters.Empresa_item, WhereParameter.Operand.Equal).JoinColumn = FEstoque.ColumnNames.Empresa_est
                .Joins("FEstoque").AddJoinCondition(.Joins("Itens_Proc"), Itens_Proc.Parameters.ObraProc_Item, WhereParameter.Operand.Equal).JoinColumn = FEstoque.ColumnNames.Obra_est
                .Joins("FEstoque").AddJoinCondition(.Joins("Itens_Proc"), Itens_Proc.Parameters.NumProc_Item, WhereParameter.Operand.Equal).JoinColumn = FEstoque.ColumnNames.NumProc_est
                .Joins("FEstoque").AddJoinCondition(.Joins("Itens_Proc"), Itens_Proc.Parameters.CodInsProc_Item, WhereParameter.Operand.Equal).JoinColumn = FEstoque.ColumnNames.Ins_est

                ' The company/work list and the item code are embedded with quotes doubled. Unlike
                ' the other queries, ControlaEst_Est is not filtered here, only Status_Est = 0 and
                ' the same ItemProcSi/VOLTA check.
                query.AppendLine(" INNER JOIN ( SELECT * FROM fn_ListEmpObr('" & Replace(codigoEmpresaObra, "'", "''") & "' , ',')) AS  EmpObras 
          ON " & FEstoque.ColumnNames.Empresa_est & " =  Empresa   
          AND " & FEstoque.ColumnNames.Obra_Est & " = Obra
  WHERE Status_Est = 0 
    AND " & FEstoque.ColumnNames.Ins_Est & " = '" & Replace(codigoInsumo, "'", "''") & "'
    AND EXISTS (
				   SELECT NULL
					 FROM ItemProcSi
					WHERE Empresa_itsi = Empresa_est
					  AND Obra_itsi = Obra_Est	
					  AND NumProc_itsi = NumProc_Est
					  AND InsumoProc_itsi = Ins_Est
					  AND NOT EXISTS (SELECT NULL 
										FROM VOLTA 
									   WHERE Empresa_vo = Empresa_itsi
				  						 AND Obra_vo = Obra_itsi
										 AND Mes_vo = PLMes_itsi)
                  )")

                ' The generated SELECT and joins come first, and the raw join and WHERE follow on
                ' a new line.
                .LoadDefaultView(.Query.GenerateSQL & vbCrLf & query.ToString)
            End With
            Return resultado
        Catch ex As Exception

            Throw
        End Try
    End Function
End Class
