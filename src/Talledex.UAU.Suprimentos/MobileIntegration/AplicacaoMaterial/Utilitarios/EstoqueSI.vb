' Finds the unapplied stock balance that the SI rows of a job still hold for one stock item, and
' computes and stores the value differences left on stock issues. EstoqueAplicarSI builds SQL from
' the item, unit, locations, categories and decimal places, maps the result rows to SiSaidaDTO and
' appends them to the instance list that SIsSaidas exposes. Each call adds to that list and
' nothing clears it, so a caller reads SIsSaidas after one or more calls.
' GravarValorDiferencaItensReqComSiSaida rewrites ItensRequisicoes.ValDiferenca_ireq and
' SiSaida.ValDiferenca_sisai. The shared RetSQLAdContSiDIFFAdiantamentos only returns SQL text and
' runs nothing.
Imports Talledex.UAU.Suprimentos.MobileIntegration.AplicacaoMaterial.DTOs
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.MetodosGerais
Imports UAUADODB


Namespace MobileIntegration.AplicacaoMaterial.Utilitarios
Public Class EstoqueSI

#Region "Atributos"
    ''' <summary>
    ''' Holds the SiSaidaDTO rows gathered by every EstoqueAplicarSI call on this instance, in call
    ''' order. It is returned by reference through SIsSaidas.
    ''' </summary>
    Private _SIsSaidas As List(Of SiSaidaDTO)
#End Region

#Region "Construtor"
    ''' <summary>
    ''' Creates the list empty, so SIsSaidas is never Nothing, even before any load.
    ''' </summary>
    Sub New()
        _SIsSaidas = New List(Of SiSaidaDTO)
    End Sub
#End Region

#Region "Métodos públicos"
    ''' <summary>
    ''' Gets the SI balances for one item of a job (company lngEmp, job strObraItem, item
    ''' strItemEst, unit strUnidade) and appends them to _SIsSaidas. strLocais and strCategoria go
    ''' into SQL IN (...) lists as written, so they must already be comma-separated SQL literals,
    ''' such as "'01', '02'". An empty string skips that filter. The optional PL arguments narrow
    ''' the rows to one SI key, but only when strInsumoPL is not empty. blnSelecionarProc drops zero
    ''' balances and sorts the rows. Exceptions go back to the caller.
    ''' </summary>
    Public Sub EstoqueAplicarSI(strObraItem As String,
                                lngEmp As Long, strItemEst As String, decSaldoItem As Decimal,
                                strUnidade As String, strCategoria As String,
                                strLocais As String,
                                Optional blnSelecionarProc As Boolean = False,
                                Optional intCasasDecimais As Integer = 0,
                                Optional strInsumoPL As String = "",
                                Optional strItemPl As String = "", Optional ByVal strCompPl As String = "", Optional lngContPl As Long = 0, Optional lngProdPl As Long = 0)

        Try

            Dim SIsSaidas = New List(Of SiSaidaDTO)

            Dim fEstoque As New FEstoque
            Dim strSQL As String
            Dim rs As Recordset

            Dim strLocaisSuprimento As String

            strLocaisSuprimento = ""
            ' Gets the storage location codes of this item's stock records whose process uses
            ' exactly intCasasDecimais decimal places. This check holds even when the value is 0,
            ' unlike the later filters, which apply only when it is above 0. When strLocais is
            ' given, the result is also limited to those locations.
            strSQL = "select codlocarm_locest " &
            "      FROM FEstoque " &
            "    INNER JOIN LocalInsEstoque " &
            "      ON  LocalInsEstoque.Empresa_LocEst = FEstoque.Empresa_est " &
            "      AND LocalInsEstoque.NumEst_LocEst = FEstoque.numest_est " &
            "    INNER JOIN LocalArmazenamento " &
            "      ON LocalInsEstoque.codlocarm_locest = LocalArmazenamento.Cod_LocArm " &
            "    INNER JOIN DadosProcParam " &
            "      ON  FEstoque.Empresa_est = DadosProcParam.Empresa_ProcPar " &
            "      AND FEstoque.Obra_Est = DadosProcParam.Obra_ProcPar " &
            "      AND FEstoque.NumProc_Est = DadosProcParam.NumProc_ProcPar " &
            "    WHERE Empresa_est =  " & lngEmp &
            "    AND Obra_Est = '" & Replace(strObraItem, "'", "''") & "'" &
            "    AND Ins_Est = '" & Replace(strItemEst, "'", "''") & "'" &
            "    AND LocalInsEstoque.CodUn_LocEst = '" & Replace(strUnidade, "'", "''") & "'" &
            "    AND CasaDecQtde_ProcPar = " & intCasasDecimais
            If strLocais <> "" Then
                '#378532 colocar nome do Local de Armazenamento
                strSQL = strSQL & "       AND codlocarm_locest IN (" & strLocais & ")"
            End If
            rs = fEstoque.LoadSqlRecordset(strSQL)
            Do While Not rs.EOF
                ' Builds a quoted, comma-separated list from the codes. Rows "A1" and "B2" give
                ' "'A1', 'B2'", which can go straight into the IN clause further down.
                strLocaisSuprimento = strLocaisSuprimento & IIf(strLocaisSuprimento <> "", ", ", "") & "'" & rs.Fields("codlocarm_locest").Value & "'"
                rs.MoveNext()
            Loop
            ' When no stock location matched, the caller's own list is used, which may also be
            ' empty. An empty list means no location join is added at all.
            If strLocaisSuprimento = "" Then strLocaisSuprimento = strLocais

            ' Totals SiSaida for this company, job and item per full SI key (process, item,
            ' product, contract, composition, PL input, PL month). It is reused as a derived table
            ' at two places below. Preco_sisai adds the summed ValDiferenca_sisai. A negative sum
            ' is rounded to 2 places, and a positive sum is truncated (ROUND with a third argument
            ' of 1). For example, -0.016 becomes -0.02, but 0.016 becomes 0.01.
            Dim strWhereSaida As String = String.Format(
           "SELECT Empresa_sisai, Obra_sisai, NumProc_sisai, InsumoProc_sisai, Item_sisai, Prod_sisai,
                Contrato_sisai, Comp_sisai, InsumoPL_sisai, PLMes_sisai, SUM(Qtde_sisai) AS Qtde_sisai,
                SUM(Preco_sisai) + CASE WHEN SUM(ValDiferenca_sisai) < 0 THEN ROUND(SUM(ValDiferenca_sisai),2) ELSE ROUND(SUM(ValDiferenca_sisai),2,1) END AS Preco_sisai
         FROM SiSaida
         WHERE Obra_sisai = '{0}'
                And Empresa_sisai = {1}
                AND InsumoProc_sisai = '{2}'
         Group BY Empresa_sisai, Obra_sisai, NumProc_sisai, InsumoProc_sisai, Item_sisai, Prod_sisai, 
                  Contrato_sisai, Comp_sisai, InsumoPL_sisai, PLMes_sisai",
           Replace(strObraItem, "'", "''"), lngEmp, Replace(strItemEst, "'", "''"))

            ' The outer query sums qtde_estsaldo from the inner TAB rows. For G1G2_ins = 1 the
            ' balance is (Qtde_itsi - issued qty) / Fator_cu, so 10 - 4 with a factor of 2 gives
            ' 3, and no conversion row uses a factor of 1. Otherwise the remaining value is turned
            ' into a quantity using the unit price Total_Item / qtdeproc_item, then scaled by
            ' TotalSIItem. With a unit price of 10, Preco_itsi 300 and issued 100 give 30 - 10 =
            ' 20, and 20 / 40 * 40 = 20. If the rounded remaining value is not above 0, the CASE
            ' has no ELSE and yields NULL.
            strSQL = String.Format("SELECT cod_ins, descr_ins, comp_itsi, descr_comp, item_itsi, contrato_itsi, prod_itsi, descricao_ppl, ins_est, unidProc_item, numproc_itsi, numest_est, SUM(qtde_estsaldo) AS qtde_estsaldo FROM ( 
                           SELECT Insumos.Cod_ins, COALESCE(Insumos.descr_ins, 'Insumo Inexistente') AS Descr_Ins, ItemProcSI.comp_itsi, descr_comp, 
                           ItemProcSI.item_itsi, ItemProcSI.contrato_itsi, ItemProcSI.prod_itsi, COALESCE(descricao_ppl, 'Indireto') descricao_ppl,Festoque.ins_est, Itens_Proc.unidproc_item,
                           CAST(  
                                CASE Insumos.G1G2_ins 
                                     WHEN 1 THEN (Qtde_itsi - (COALESCE(Qtde_sisai,0))) / COALESCE(Fator_cu, 1) 
                                     ELSE CASE WHEN ROUND(ItemProcSi.Preco_itsi - COALESCE(SiSaida.Preco_sisai,0),2) > 0 THEN CAST(( 
                                              CAST(( 
                                                  cast((cast(ItemProcSi.Preco_itsi AS NUMERIC(30, 18))  / CAST((cast(Itens_Proc.Total_Item AS NUMERIC(30, 18)) / cast(Itens_Proc.qtdeproc_item AS NUMERIC(30, 18))   )  AS NUMERIC(30, 18))) AS NUMERIC(30, 18)) 
                                                  - CAST(/*sum*/(COALESCE(cast(SiSaida.Preco_sisai AS NUMERIC(30, 18)) / CAST((cast(Itens_Proc.Total_Item AS NUMERIC(30, 18)) / cast(Itens_Proc.qtdeproc_item AS NUMERIC(30, 18))  ) AS NUMERIC(30, 18)), 0)) AS NUMERIC(30, 18)) 
                                              ) AS NUMERIC(30, 18)) / cast((tabSiItem.TotalSIItem) AS NUMERIC(30, 18)) 
                                          ) AS NUMERIC(30, 18)) *  (case when {0} <> totalsiitem THEN totalsiitem ELSE {1} END) 
                                End End 
                             AS NUMERIC(30, 18)) qtde_estsaldo ", Str(decSaldoItem), Str(decSaldoItem))

            ' COALESCE gives 0 for numest_est when the value is NULL, so every row has a value in
            ' the grouping columns of the outer query.
            strSQL = strSQL & ", ItemProcSi.numproc_itsi, COALESCE(numest_est, 0) numest_est "
            ' The LEFT JOINs keep SI rows that have no match. A missing PlanProd row gives
            ' 'Indireto', a missing SiSaida total makes the issued amounts 0 through COALESCE, and
            ' a missing ConversaoUnid row leaves Fator_cu as 1. Insumos, Composicoes and
            ' DadosProcParam are INNER joins, so an SI row with no match in any of them is left
            ' out.
            strSQL = strSQL & "From FEstoque 
                         INNER JOIN ItemProcSi 
                              ON  ItemProcSI.Empresa_itsi = FEstoque.Empresa_est 
                              AND ItemProcSI.Obra_itsi = FEstoque.Obra_Est 
                              AND ItemProcSI.numproc_itsi = FEstoque.NumProc_Est 
                              AND ItemProcSI.InsumoProc_itsi = FEstoque.Ins_Est 

            
                         INNER JOIN Itens_Proc 
                            ON Itens_Proc.Empresa_item = ItemProcSi.Empresa_itsi 
                            AND Itens_Proc.NumProc_Item = ItemProcSi.numproc_itsi 
                            AND Itens_Proc.ObraProc_Item = ItemProcSi.Obra_itsi 
                            AND Itens_Proc.CodInsProc_Item = ItemProcSi.InsumoProc_itsi 
                           INNER JOIN Insumos  
                             ON  Insumos.Empresa_ins = ItemProcSI.Empresa_itsi 
                             AND Insumos.Obra_ins = ItemProcSI.Obra_itsi 
                             AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi
                           INNER JOIN Composicoes 
                             ON ItemProcSi.comp_itsi = composicoes.Cod_comp
                           LEFT JOIN PlanProd 
                             ON PlanProd.Empresa_ppl = itemprocsi.Empresa_itsi 
                             AND planprod.Obra_ppl = itemprocsi.Obra_itsi 
                             AND planprod.Prod_ppl = itemprocsi.prod_itsi 
                             AND planprod.Contrato_ppl = itemprocsi.contrato_itsi 
                          LEFT JOIN (" & strWhereSaida & ") AS SiSaida
                            ON SiSaida.Empresa_sisai = ItemProcSi.Empresa_itsi 
                            AND SiSaida.Obra_sisai = ItemProcSi.Obra_itsi  
                            AND SiSaida.NumProc_sisai = ItemProcSi.numproc_itsi  
                            AND SiSaida.InsumoProc_sisai = ItemProcSi.InsumoProc_itsi   
                            AND SiSaida.Item_sisai = ItemProcSi.item_itsi   
                            AND SiSaida.Prod_sisai = ItemProcSi.prod_itsi   
                            AND SiSaida.Contrato_sisai = ItemProcSi.contrato_itsi   
                            AND SiSaida.Comp_sisai = ItemProcSi.comp_itsi   
                            AND SiSaida.InsumoPL_sisai = ItemProcSi.InsumoPL_itsi   
                            AND SiSaida.PLMes_sisai = ItemProcSi.PLMes_itsi 
                          INNER JOIN DadosProcParam 
                            ON  Empresa_ProcPar = Empresa_itsi 
                            AND Obra_ProcPar = Obra_itsi
                            AND NumProc_ProcPar = numproc_itsi
                         LEFT JOIN ConversaoUnid ON Itens_Proc.UnidProc_item = ConversaoUnid.UnidPL_cu 
                           AND Insumos.Unid_ins = ConversaoUnid.UnidConvertida_cu "
            ' DISTINCT leaves the location code out of the selected columns. So one stock record
            ' stored in several of the chosen locations still joins only once, and its balance is
            ' not multiplied by the number of locations.
            If strLocaisSuprimento <> "" Then
                strSQL = strSQL & "INNER JOIN (SELECT DISTINCT lie.CodUn_LocEst,lie.Empresa_LocEst, NumEst_LocEst, CodIns_LocEst
                                         FROM LocalInsEstoque AS lie
                                        WHERE codlocarm_locest IN (" & strLocaisSuprimento & ")
                                        ) AS LocalInsEstoque
                       ON LocalInsEstoque.Empresa_LocEst = FEstoque.Empresa_est 
                          AND LocalInsEstoque.NumEst_LocEst = FEstoque.numest_est  
                          AND LocalInsEstoque.CodIns_LocEst = FEstoque.Ins_Est 
                              AND LocalInsEstoque.CodUn_LocEst = Itens_Proc.UnidProc_item "
            End If
            ' Keeps only SI rows whose PL input belongs to one of the given categories in
            ' InsumosGeral.
            If strCategoria <> "" Then
                strSQL = strSQL & " INNER JOIN InsumosGeral ON  itemprocsi.InsumoPL_itsi = InsumosGeral.Cod_ins AND InsumosGeral.Categ_ins IN (" & strCategoria & ")"
            End If
            ' tabSiItem sums the remaining SI quantity-equivalent, (SI price - issued price)
            ' divided by subtotal_item / qtdeproc_item. It does so per company, job, process unit
            ' and item, across all processes. This total is the TotalSIItem used in the formula
            ' above and in the later check that TotalSIItem is above 0.
            strSQL = strSQL &
                "
                     INNER JOIN 
                        (SELECT sum(IPS.Preco_itsi / (IPROC.subtotal_item / IPROC.qtdeproc_item  )  - COALESCE(Preco_sisai / (IPROC.subtotal_item / IPROC.qtdeproc_item ), 0))  AS TotalSIItem, 
                                IPS.Empresa_itsi,  IPS.Obra_Itsi, IPROC.unidproc_item, IPS.InsumoProc_itsi
                            FROM ItemProcSI AS IPS
                                LEFT JOIN (" & strWhereSaida & ") AS SAI 
                                 ON SAI.Empresa_sisai = IPS.Empresa_itsi  
                                  AND SAI.Obra_sisai = IPS.Obra_itsi  
                                  AND SAI.NumProc_sisai = IPS.numproc_itsi  
                                  AND SAI.InsumoProc_sisai = IPS.InsumoProc_itsi  
                                  AND SAI.Item_sisai = IPS.item_itsi  
                                  AND SAI.Prod_sisai = IPS.prod_itsi  
                                  AND SAI.Contrato_sisai = IPS.contrato_itsi  
                                  AND SAI.Comp_sisai = IPS.comp_itsi  
                                  AND SAI.InsumoPL_sisai = IPS.InsumoPL_itsi  
                                  AND SAI.PLMes_sisai = IPS.PLMes_itsi 
                                INNER JOIN Itens_Proc AS IPROC 
                                  ON  IPROC.Empresa_item = IPS.Empresa_itsi 
                                  AND IPROC.NumProc_Item = IPS.numproc_itsi 
                                  AND IPROC.ObraProc_Item = IPS.Obra_itsi 
                                  AND IPROC.CodInsProc_Item = IPS.InsumoProc_itsi "
            strSQL = strSQL & "               INNER JOIN FEstoque AS FEST 
                                  ON  IPS.Empresa_itsi = FEST.Empresa_est 
                                  AND IPS.Obra_itsi = FEST.Obra_Est 
                                  AND IPS.numproc_itsi = FEST.NumProc_Est 
                                  AND IPS.InsumoProc_itsi = FEST.Ins_Est 
                                INNER JOIN DadosProcParam DDP 
                                  ON  DDP.Empresa_ProcPar = IPS.Empresa_itsi 
                                  AND DDP.Obra_ProcPar = IPS.Obra_itsi 
                                  AND DDP.NumProc_ProcPar = IPS.numproc_itsi "

            'Ignorando insumos com G1G2 c/ números de casas decimais diferentes.
            If intCasasDecimais > 0 Then
                ' This is added while the DadosProcParam join is still open, so it becomes part of
                ' its ON clause. SI rows from processes with a different number of decimal places
                ' then drop out of the total.
                strSQL = strSQL & " AND ddp.CasaDecQtde_ProcPar = " & intCasasDecimais
            End If

            If strCategoria <> "" Then
                strSQL = strSQL & " LEFT JOIN InsumosGeral as INSG ON  IPS.InsumoPL_itsi = INSG.Cod_ins AND INSG.Categ_ins IN (" & strCategoria & ")"
            End If

            ' The total only counts stock records with Status_est = 0, in PL months that have no
            ' Volta row with Status_vo = 1. The outer query applies the same rule further down.
            strSQL = strSQL & " Where Status_est = 0 " &
                                 " AND NOT EXISTS (" &
                                 "    SELECT *" &
                                 "    From Volta" &
                                 "    Where Empresa_vo = FEST.Empresa_est" &
                                 "           AND Obra_vo = FEST.Obra_est" &
                                 "           AND Mes_vo = IPS.PLMes_itsi" &
                                 "           AND Status_vo = 1) "
            ' tabSiItem is grouped by unit as well as by item, so each SI row is matched only with
            ' the total for its own process unit.
            strSQL = strSQL & "GROUP BY IPS.Empresa_itsi,  IPS.Obra_Itsi, IPROC.unidproc_item, IPS.InsumoProc_itsi    ) tabSiItem 
           ON tabSiItem.Empresa_itsi = ItemProcSI.Empresa_itsi 
           AND tabSiItem.Obra_itsi = ItemProcSI.Obra_itsi 
           AND tabSiItem.InsumoProc_itsi = ItemProcSi.InsumoProc_itsi 
           AND tabSiItem.UnidProc_item = Itens_Proc.UnidProc_item "

            ' For G1G2_ins = 2 a row needs a positive TotalSIItem. Without one, the division in
            ' qtde_estsaldo would have no remaining total to share out. Other input kinds always
            ' pass this check because the CASE yields 1. The key filters for company, job, item
            ' and unit come after it.
            strSQL = strSQL & " Where Status_est = 0" &
                             " AND (case when Insumos.G1G2_Ins  = 2 then TotalSIItem ELSE 1  END )> 0 " &
                             "  AND NOT EXISTS ( " &
                             "                   SELECT * " &
                             "                   From  Volta " &
                             "                   Where Empresa_vo = FEstoque.Empresa_est " &
                             "                   AND   Obra_vo = FEstoque.Obra_est " &
                             "                   AND   Mes_vo = ItemProcSi.PLMes_itsi " &
                             "                   AND   Status_vo = 1) " &
                             "  AND FEstoque.Obra_est = '" & Replace(strObraItem, "'", "''") & "' " &
                             " AND FEstoque.Empresa_est = " & lngEmp &
                             " AND ItemProcSi.InsumoProc_itsi = '" & Replace(strItemEst, "'", "''") & "' " &
                             " AND Itens_Proc.unidproc_item = '" & Replace(strUnidade, "'", "''") & "'"


            ' Applied only when the value is above 0. A call with 0 here leaves the outer rows
            ' unfiltered by decimal places, although the first location query matched 0 exactly.
            If intCasasDecimais > 0 Then
                strSQL = strSQL & " AND DadosProcParam.CasaDecQtde_ProcPar = " & intCasasDecimais
            End If

            ' All five conditions are added together, so a caller that passes strInsumoPL has to
            ' pass the matching item, product, contract and composition as well. Otherwise no rows
            ' match.
            If Not strInsumoPL = "" Then
                strSQL = strSQL & " AND  ItemProcSi.InsumoPL_itsi = '" & Replace(strInsumoPL, "'", "''") & "'"
                strSQL = strSQL & " AND ItemProcSi.item_itsi = '" & Replace(strItemPl, "'", "''") & "'"
                strSQL = strSQL & " AND ItemProcSi.Prod_itsi= " & lngProdPl
                strSQL = strSQL & " AND ItemProcSi.contrato_itsi = " & lngContPl
                strSQL = strSQL & " AND ItemProcSi.comp_itsi = '" & Replace(strCompPl, "'", "''") & "'"
            End If

            strSQL = strSQL & " /* GROUP BY Insumos.Cod_ins, COALESCE(Insumos.descr_ins, 'Insumo InexistEste'), 
                         ItemProcSi.comp_itsi, descr_comp,ItemProcSi.item_itsi, ItemProcSi.contrato_itsi, 
                         ItemProcSi.prod_itsi, descricao_ppl , FEstoque.ins_est, Itens_Proc.unidproc_item , g1g2_ins, TotalSIItem, 
                           ValUnitProc_Item,Fator_cu  ,qtde_itsi, preco_itsi, subtotal_item, qtdeproc_item */"


            If blnSelecionarProc Then
                strSQL = strSQL & " /* , ItemProcSi.numproc_itsi, COALESCE(numest_est, 0) */ "
            End If
            ' Closes the derived table TAB. Everything after this works on its rows.
            strSQL = strSQL & " ) as TAB"

            ' Keeps only balances above 0.000001. This also drops the NULL balances from the value
            ' branch, because a comparison with NULL is never true.
            If blnSelecionarProc Then
                strSQL = strSQL & " where qtde_estsaldo > 0.000001 "
            End If
            ' Sums the per-row balances that share the same item, SI key, process and stock record
            ' into one result row.
            strSQL = strSQL & " Group BY cod_ins, descr_ins, comp_itsi, descr_comp, item_itsi, contrato_itsi, prod_itsi, descricao_ppl, ins_est, unidProc_item, numproc_itsi, numest_est "
            ' Sorting is added only with blnSelecionarProc. Without it, the order of the rows, and
            ' of the DTOs appended, is whatever order the database returns.
            If blnSelecionarProc Then
                strSQL = strSQL & " ORDER BY INS_EST, COD_INS, NUMPROC_ITSI "
            End If

            rs = fEstoque.LoadSqlRecordset(strSQL)
            ' FEstoque.ToList receives the same SQL text and maps its columns to SiSaidaDTO by
            ' name. The column aliases above therefore have to match the DTO's members.
            SIsSaidas = fEstoque.ToList(Of SiSaidaDTO)(strSQL)
            If SIsSaidas.Count > 0 Then
                ' Appends rather than replaces, so rows from earlier calls stay ahead of these
                ' rows.
                _SIsSaidas.AddRange(SIsSaidas)
            End If

            ' Runs after the rows are loaded, with the same company, job, item, unit and decimal
            ' places and an empty final argument. It runs even when nothing was found.
            UAUAlmox.AjustaEstoqueSIAplicar(lngEmp, strObraItem, strItemEst, strUnidade, intCasasDecimais, "")

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns the live list, so a caller that changes it also changes what later calls append to.
    ''' </summary>
    Public ReadOnly Property SIsSaidas As List(Of SiSaidaDTO)
        Get
            Return _SIsSaidas
        End Get
    End Property

    ''' <summary>
    ''' Recomputes the rounding differences for one issue number (lngNumSai) of an item in a
    ''' process. The value it applies comes from the SiSaida totals, capped at the value held in
    ''' ItemProcSI. That value minus the quantity times the process unit price goes into
    ''' ItensRequisicoes. Afterwards, the per-row cent remainders of SiSaida for that process and PL
    ''' month are rewritten.
    ''' </summary>
    Public Sub GravarValorDiferencaItensReqComSiSaida(ByVal lngEmpresa As Long,
                                                            ByVal lngNumSai As Long,
                                                            ByVal strObra As String,
                                                            ByVal strInsumo As String,
                                                            ByVal lngNumProc As Long)

        Try
            Dim objSisai As New FEstoque
            Dim rsSisai As Recordset
            Dim rsSiProc As Recordset
            Dim strSQL As String
            Dim dblValorAplic As Double

            ' ValorAplic is the sum of Total_sisai plus the summed difference. A negative
            ' difference is rounded and a positive one truncated, as in the EstoqueAplicarSI
            ' query. An aggregate with no GROUP BY returns one row even when nothing matches. In
            ' that case ValorAplic comes back as 0 through COALESCE, and the MAX columns come back
            ' as NULL.
            strSQL = " SELECT COALESCE(SUM(COALESCE(Total_sisai,0)) + CASE WHEN SUM(ValDiferenca_sisai) < 0 THEN " &
                      " ROUND(SUM(ValDiferenca_sisai),2) ELSE ROUND(SUM(ValDiferenca_sisai),2,1) END,0) AS ValorAplic " &
                      "       ,MAX(Itens_Proc.ValUnitProc_Item) AS ValUnitProc_Item, MAX(PLMes_sisai)  AS PLMes_sisai   " &
                      " FROM SiSaida " &
                      " INNER JOIN Itens_Proc" &
                      "     ON Sisaida.Empresa_sisai = Itens_proc.Empresa_item" &
                      "    AND Sisaida.Obra_sisai = Itens_proc.ObraProc_Item" &
                      "    AND Sisaida.InsumoProc_sisai = Itens_proc.CodInsProc_Item" &
                      "    AND Sisaida.NumProc_sisai = Itens_proc.NumProc_Item" &
                      "  WHERE Empresa_sisai = " & lngEmpresa &
                      "   AND NumSai_sisai = " & lngNumSai &
                      "   AND Obra_sisai = '" & Replace(strObra, "'", "''") & "' " &
                      "    AND InsumoProc_sisai = '" & Replace(strInsumo, "'", "''") & "' " &
                      "    AND NumProc_sisai = " & lngNumProc

            rsSisai = objSisai.LoadSqlRecordset(strSQL)

            If Not rsSisai.EOF Then
                ' The value from SiSaida is kept, unless the check below finds that it exceeds
                ' what was held for the item.
                dblValorAplic = Dbl(rsSisai.Fields("ValorAplic").Value)

                'Calcula o valor aprovisionado
                strSQL = " SELECT  COALESCE(SUM(Qtde_itsi * Preco_itsi),0) AS ValorAprov" &
                         " FROM ItemProcSI " &
                         " WHERE Empresa_itsi = " & lngEmpresa &
                         " AND Obra_itsi = '" & Replace(strObra, "'", "''") & "'" &
                         " AND InsumoProc_itsi = '" & Replace(strInsumo, "'", "''") & "'" &
                         " AND NumProc_itsi = " & lngNumProc &
                         " AND PlMes_itsi = " & FormatarDataBD(rsSisai.Fields("PLMes_sisai").Value, False)
                rsSiProc = objSisai.LoadSqlRecordset(strSQL)

                ' Caps the applied value at the held value when it exceeds it by more than 0.01.
                ' For example, 1000.05 against 1000.00 uses 1000.00, but 1000.005 against 1000.00
                ' keeps 1000.005.
                If Not rsSiProc.EOF AndAlso Dec(rsSisai.Fields("ValorAplic").Value) - Dec(rsSiProc.Fields("ValorAprov").Value) > 0.01 Then
                    dblValorAplic = CDec(rsSiProc.Fields("ValorAprov").Value)
                End If

                ' Sets the difference to the applied value minus Qtde_ireq times the process unit
                ' price. For example, 1000 - 99 * 10 = 10. Str formats numbers with a period as
                ' the decimal sign whatever the locale, so the SQL literal keeps its format. Rows
                ' are matched on NumEst_ireq equal to the issue number.
                strSQL = "UPDATE ItensRequisicoes " &
                         "   SET ValDiferenca_ireq = " & Str(Dbl(dblValorAplic)) & " - (Qtde_ireq * " & Str(Dbl(rsSisai.Fields("ValUnitProc_Item").Value)) & ") " &
                         " WHERE Empresa_ireq = " & lngEmpresa &
                         "  AND NumProc_ireq = " & lngNumProc &
                         "  AND NumEst_ireq =  " & lngNumSai
                objSisai.ExecuteSql(strSQL)

                ' Stores in each SiSaida row the part below one cent of quantity times unit price.
                ' For example, 3 * 3.3333 = 9.9999, and the rounded 10.00 leaves -0.0001. These
                ' remainders are what the SUM/ROUND expressions above add back. The update covers
                ' every G1G2_ins = 2 row of the company, job, process and PL month, not only
                ' lngNumSai or strInsumo.
                strSQL = "UPDATE SiSaida " &
                         "   SET ValDiferenca_sisai = (SiSaida.QtdeSaida_sisai * Saida.ValPrecoUnit_sai) - " &
                         "                            ROUND(SiSaida.QtdeSaida_sisai * Saida.ValPrecoUnit_sai, 2) " &
                         "  FROM SiSaida " &
                         " INNER JOIN Saida " &
                         "    ON SiSaida.NumSai_sisai = Saida.NumSai_sai" &
                         "   AND SiSaida.Empresa_sisai = Saida.Empresa_sai" &
                         "   AND SiSaida.Obra_sisai = Saida.Obra_sai" &
                         "   AND SiSaida.NumProc_sisai = Saida.NumProc_sai" &
                         " INNER JOIN Insumos " &
                         "    ON SiSaida.Empresa_sisai = Insumos.Empresa_ins" &
                         "   AND SiSaida.Obra_sisai = Insumos.Obra_ins" &
                         "   AND SiSaida.InsumoPL_sisai = Insumos.Cod_ins " &
                         " WHERE Empresa_sisai = " & lngEmpresa &
                         "   AND Obra_sisai = '" & Replace(strObra, "'", "''") & "'" &
                         "   AND NumProc_sisai = " & lngNumProc &
                         "   AND PLMes_sisai = " & FormatarDataBD(rsSisai.Fields("PLMes_sisai").Value, False) &
                         "   AND G1G2_ins = 2 "
                objSisai.ExecuteSql(strSQL)

            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns SQL that lists contract advances together with their expected total and the total
    ''' split into AdContSI. Blank or zero arguments leave out the matching filter. When
    ''' blnBuscarTodos is False, only rows whose two totals differ by more than 0.01 are kept, and
    ''' the result is sorted by company, contract, job and advance number.
    ''' </summary>
    Public Shared Function RetSQLAdContSiDIFFAdiantamentos(Optional ByVal lngEmpresa As Long = 0,
                                                           Optional ByVal strObraCon As String = "",
                                                           Optional ByVal lngContrato As Long = 0,
                                                           Optional ByVal lngNumProc As Long = 0,
                                                           Optional ByVal blnBuscarTodos As Boolean = False) As String

        ' An advance is worth Valor_adcont percent of its process value. For example, 10 on a
        ' process of 5000 gives 500.00. A process value is its installments with status 0, 1 or 3
        ' (value + addition - discount), plus its ContasPagas total, added through UNION ALL.
        ' TotalAdiant adds that value to the advances on processes linked through ProcVinc. A
        ' process that appears as NumProcVinc_PrVinc is excluded from the main join. TotalAdSis is
        ' the AdContSI total joined through ContratoPL, and DiffTotal is TotalAdiant - TotalAdSis.
        Dim strAddAdContSi As String = " SELECT *  " & vbCrLf &
               "FROM (  " & vbCrLf &
                "SELECT *, TotalAdiant - (TotalAdSis) AS DiffTotal  " & vbCrLf &
                  "FROM (  " & vbCrLf &
                     "SELECT AdiantamentoContrato.*, CAST((COALESCE(Valor_adcont,0) / 100) * COALESCE(ValorProc,0) AS NUMERIC(18,2)) +  " & vbCrLf &
                           "CAST(COALESCE((SELECT SUM((COALESCE(Valor_adcont,0) / 100) * COALESCE(ValorProc,0)) AS TotalAdiant  " & vbCrLf &
                                "FROM AdiantamentoContrato AdInt  " & vbCrLf &
                                  "INNER JOIN (  " & vbCrLf &
                                    "SELECT Empresa, Obra, Processo, Data, Contrato, SUM(COALESCE(ValorProc,0)) AS ValorProc   " & vbCrLf &
                                      "FROM (  " & vbCrLf &
                                       "SELECT Dados_proc.Empresa_proc AS Empresa, Dados_proc.Obra_proc AS Obra, Dados_proc.Num_proc AS Processo, Dados_proc.Data_proc AS Data, COALESCE(Dados_proc.Contrato_Proc,0) AS Contrato, SUM(COALESCE(Parc_proc.ValorParc_Proc,0) + COALESCE(Parc_proc.AcrescParc_Proc,0) - COALESCE((Parc_proc.descParc_Proc),0)) AS ValorProc  " & vbCrLf &
                                         "FROM Dados_proc  " & vbCrLf &
                                           "INNER JOIN Parc_proc  " & vbCrLf &
                                             "ON Dados_proc.Empresa_Proc = Parc_proc.Empresa_proc  " & vbCrLf &
                                             "AND Dados_proc.Obra_proc = Parc_proc.Obra_proc  " & vbCrLf &
                                             "AND Dados_proc.Num_proc = Parc_proc.Num_proc  " & vbCrLf &
                                         "WHERE parc_proc.Statusparc_proc IN (0,1,3)  " & vbCrLf &
                                         "GROUP BY Dados_proc.Empresa_proc, Dados_proc.Obra_proc, Dados_proc.Num_proc, Dados_proc.Contrato_proc, Dados_proc.Data_proc  " & vbCrLf &
                                       "UNION ALL  " & vbCrLf &
                                       "SELECT Empresa_pag AS Empresa, ObraProc_pag AS Obra, NumProc_pag AS Processo, DataProc_pag AS Data, COALESCE(Contrato_Pag,0) AS Contrato, SUM(COALESCE(ValorProc_Pag,0)) AS ValorProc  " & vbCrLf &
                                         "FROM ContasPagas  " & vbCrLf &
                                         "GROUP BY Empresa_pag, ObraProc_pag, NumProc_pag, Contrato_pag, DataProc_pag  " & vbCrLf &
                                       ")TabIntProc  " & vbCrLf &
                                       "GROUP BY Empresa, Obra, Processo, Data, Contrato  " & vbCrLf &
                                    ") TabProcs  " & vbCrLf &
                                  "ON TabProcs.Empresa = AdInt.Empresa_adcont  " & vbCrLf &
                                  "AND TabProcs.Obra = AdInt.Obra_adcont  " & vbCrLf &
                                  "AND TabProcs.Processo = AdInt.NumProc_adcont  " & vbCrLf &
                                 "INNER JOIN (SELECT Empresa_PrVinc, Obra_PrVinc, NumProcVinc_PrVinc, NumProc_PrVinc  " & vbCrLf &
                                                "FROM ProcVinc   " & vbCrLf &
                                                "GROUP BY Empresa_PrVinc, Obra_PrVinc, NumProcVinc_PrVinc, NumProc_PrVinc) TabProcVinc  " & vbCrLf &
                                    "ON TabProcVinc.Empresa_PrVinc = TabProcs.Empresa  " & vbCrLf &
                                    "AND TabProcVinc.Obra_PrVinc = TabProcs.Obra  " & vbCrLf &
                                    "AND TabProcVinc.NumProcVinc_PrVinc = TabProcs.Processo  " & vbCrLf &
                              "WHERE AdInt.Empresa_Adcont = AdiantamentoContrato.Empresa_Adcont  " & vbCrLf &
                                 "AND AdInt.Obra_Adcont = AdiantamentoContrato.Obra_AdCont  " & vbCrLf &
                                 "AND TabProcVinc.NumProc_PrVinc = AdiantamentoContrato.NumProc_AdCont  " & vbCrLf &
                                 "AND AdInt.Contrato_AdCont = AdiantamentoContrato.Contrato_AdCont  " & vbCrLf &
                              "GROUP BY Empresa_AdCont, Obra_AdCont, Contrato_AdCont, TabProcVinc.NumProc_PrVinc),0) AS NUMERIC(18,2)) AS TotalAdiant,  " & vbCrLf &
                           "COALESCE(Preco_AdSI,0) As TotalAdSis, COALESCE(ValorProc, 0) ValorProc  " & vbCrLf &
                          "FROM AdiantamentoContrato  " & vbCrLf &
                            "INNER JOIN (  " & vbCrLf &
                              "SELECT Empresa, Obra, Processo, Data, Contrato, SUM(COALESCE(ValorProc,0)) AS ValorProc   " & vbCrLf &
                                "FROM (  " & vbCrLf &
                                 "SELECT Dados_proc.Empresa_proc AS Empresa, Dados_proc.Obra_proc AS Obra, Dados_proc.Num_proc AS Processo, Dados_proc.Data_proc AS Data, COALESCE(Dados_proc.Contrato_Proc,0) AS Contrato, SUM(COALESCE(Parc_proc.ValorParc_Proc,0) + COALESCE(Parc_proc.AcrescParc_Proc,0) - COALESCE((Parc_proc.descParc_Proc),0)) AS ValorProc  " & vbCrLf &
                                   "FROM Dados_proc  " & vbCrLf &
                                     "INNER JOIN Parc_proc  " & vbCrLf &
                                       "ON Dados_proc.Empresa_Proc = Parc_proc.Empresa_proc  " & vbCrLf &
                                       "AND Dados_proc.Obra_proc = Parc_proc.Obra_proc  " & vbCrLf &
                                       "AND Dados_proc.Num_proc = Parc_proc.Num_proc  " & vbCrLf &
                                   "WHERE parc_proc.Statusparc_proc IN (0,1,3)  " & vbCrLf &
                                   "GROUP BY Dados_proc.Empresa_proc, Dados_proc.Obra_proc, Dados_proc.Num_proc, Dados_proc.Contrato_proc, Dados_proc.Data_proc  " & vbCrLf &
                                 "UNION ALL  " & vbCrLf &
                                 "SELECT Empresa_pag AS Empresa, ObraProc_pag AS Obra, NumProc_pag AS Processo, DataProc_pag AS Data, COALESCE(Contrato_Pag,0) AS Contrato, SUM(COALESCE(ValorProc_Pag,0)) AS ValorProc  " & vbCrLf &
                                   "FROM ContasPagas  " & vbCrLf &
                                   "GROUP BY Empresa_pag, ObraProc_pag, NumProc_pag, Contrato_pag, DataProc_pag  " & vbCrLf &
                                 ")TabIntProc  " & vbCrLf &
                                 "GROUP BY Empresa, Obra, Processo, Data, Contrato  " & vbCrLf &
                                ") TabProcs  " & vbCrLf &
                            "ON TabProcs.Empresa = Empresa_adcont  " & vbCrLf &
                            "AND TabProcs.Obra = Obra_adcont  " & vbCrLf &
                            "AND TabProcs.Processo = NumProc_adcont  " & vbCrLf &
                            "AND NOT EXISTS (SELECT *  " & vbCrLf &
                                          "FROM ProcVinc  " & vbCrLf &
                                          "WHERE Empresa_PrVinc = TabProcs.Empresa  " & vbCrLf &
                                             "AND Obra_PrVinc = TabProcs.Obra  " & vbCrLf &
                                             "AND NumProcVinc_PrVinc = TabProcs.Processo)  " & vbCrLf &
                          "LEFT JOIN (  " & vbCrLf &
                                 "SELECT Empresa_adsi, Obra_adsi, NumProc_adsi, NumContrato_adsi, CAST(SUM(COALESCE(Preco_AdSi,0))  AS NUMERIC(18,2)) AS Preco_AdSI  " & vbCrLf &
                                     "FROM AdContSI  " & vbCrLf &
                                       "INNER JOIN ContratoPL  " & vbCrLf &
                                          "ON Empresa_AdSi = Empresa_ContPl  " & vbCrLf &
                                          "AND Obra_AdSi = Obra_ContPl  " & vbCrLf &
                                          "AND Item_AdSi = Item_ContPl  " & vbCrLf &
                                          "AND Prod_AdSi = Produto_ContPl  " & vbCrLf &
                                          "AND Contrato_AdSi = Contrato_ContPl  " & vbCrLf &
                                          "AND Comp_AdSi = Serv_ContPl  " & vbCrLf &
                                          "AND InsumoPL_AdSi = Ins_ContPl  " & vbCrLf &
                                          "AND NumContrato_AdSi = CodCont_ContPl  " & vbCrLf &
                                 "GROUP BY Empresa_adsi, Obra_adsi, NumProc_adsi, NumContrato_adsi  " & vbCrLf &
                                 ") TabAdSis  " & vbCrLf &
                            "ON TabAdSis.Empresa_adsi = Empresa_adcont  " & vbCrLf &
                            "AND TabAdSis.NumContrato_adsi = Contrato_adcont  " & vbCrLf &
                            "AND TabAdSis.Obra_adsi = Obra_adcont  " & vbCrLf &
                            "AND TabAdSis.NumProc_adsi = NumProc_adcont  " & vbCrLf &
                          "INNER JOIN Contratos           " & vbCrLf &
                             "ON AdiantamentoContrato.Empresa_AdCont = Contratos.Empresa_cont " & vbCrLf &
                             "AND AdiantamentoContrato.Contrato_AdCont = Contratos.Cod_cont " & vbCrLf &
                     "WHERE Contratos.DtInicio_cont >= '08/28/2006' AND (NOT (Contratos.DtFim_cont < '01/01/2008' AND Contratos.Situacao_cont <> 0))"

        ' The filters go after the contract WHERE with AND, inside the inner query, so they act on
        ' AdiantamentoContrato before the totals are compared.
        If lngEmpresa > 0 Then
            strAddAdContSi = strAddAdContSi &
            "            AND Empresa_Adcont = " & lngEmpresa & vbCrLf
        End If

        If Not Trim(strObraCon) = "" Then
            strAddAdContSi = strAddAdContSi &
            "            AND Obra_Adcont = '" & Replace(strObraCon, "'", "''") & "'" & vbCrLf
        End If

        If lngContrato > 0 Then
            strAddAdContSi = strAddAdContSi &
            "            AND Contrato_Adcont = " & lngContrato & vbCrLf
        End If

        If lngNumProc > 0 Then
            strAddAdContSi = strAddAdContSi &
            "            AND NumProc_Adcont = " & lngNumProc & vbCrLf
        End If

        ' Closes the inner query as Tabela, so the comparison below can use its computed columns
        ' TotalAdiant and TotalAdSis.
        strAddAdContSi = strAddAdContSi &
            "    ) Tabela " & vbCrLf
        If blnBuscarTodos = False Then
            ' Both totals are cast to 2 decimals before they are subtracted. For example, 500.00
            ' against 499.98 differs by 0.02 and is kept, while 500.00 against 499.995 gives a
            ' difference of 0.00 or 0.01 and is dropped.
            strAddAdContSi = strAddAdContSi &
            "    WHERE ABS(CAST(COALESCE(TotalAdiant, 0) AS NUMERIC(18, 2)) - CAST(COALESCE(TotalAdSIs, 0) AS NUMERIC(18, 2))) > 0.01 " & vbCrLf
        End If

        ' Wraps the result again as TabelaGeral so that the ORDER BY applies to the filtered rows.
        ' Num_AdCont breaks ties within a contract and job.
        strAddAdContSi = strAddAdContSi &
            "   ) TabelaGeral" & vbCrLf &
            "   ORDER BY Empresa_Adcont, Contrato_Adcont, Obra_Adcont,Num_AdCont"

        Return strAddAdContSi
    End Function

#End Region

End Class
End Namespace
