' Reads month-closing data for one company, codigoObra and month, and copies repository or
' recordset rows into typed item lists. The Consulta/Consultar methods build T-SQL with the three
' filters declared as variables and load it into a repository. The Montar methods then walk an
' already loaded repository or recordset from its current row to EOF. So a caller first loads the
' data, then passes the same object to the matching Montar method once, because the walk leaves
' the cursor at EOF. ExcluirEstoqueTempOraFechamento deletes the EstoqueTemp rows for the same
' company, codigoObra and month, and every method rethrows errors unchanged.
Option Strict Off
Option Explicit On

Imports System.Text
Imports Talledex.UAU.Comp.MetodosGerais

Imports Talledex.UAU.Repositorio

Partial Public Class GerFechamentoMes

    ''' <summary>
    ''' Builds and loads the query, but returns the ItemProcSI repository itself rather than a list,
    ''' with its view positioned for MontarListaSIInsumosProcComEstoqueTemp to read. The join adds
    ''' Unid_ins and G1G2_ins from Insumos, matched on the same company and codigoObra and on the
    ''' item's InsumoPL_itsi.
    ''' </summary>
    Public Function ConsultaSIInsumoProcComEstoqueTemp(codigoEmpresa As Integer, codigoObra As String, mesFechar As DateTime) As ItemProcSI
        Try
            Dim listaItensProcSI = New List(Of Itens_ProcInfo)()
            Dim repSi = New ItemProcSI()
            Dim sbSql As New StringBuilder

            ' A null codigoObra becomes an empty string, and each single quote is doubled so the
            ' value stays inside the '{1}' literal. The month is written month-first with the time
            ' of day dropped, so only rows whose PLMes_itsi equals that date at midnight match;
            ' for example, 2024-03-15 14:30 gives '03/15/2024'.
            sbSql.Append(String.Format(“DECLARE @EmpresaPar SMALLINT;
                                SET @EmpresaPar = {0};
                                DECLARE @ObraPar VARCHAR(5);
                                SET @ObraPar = '{1}';
                                DECLARE @MesPar DATETIME;
                                SET @MesPar = '{2}';
                                SELECT Empresa_itsi, Obra_itsi, Prod_itsi, Contrato_itsi, Item_itsi, Comp_itsi, InsumoPL_itsi, 
                                        PLMes_itsi, Qtde_itsi, Preco_itsi, Insumos.Unid_ins, Insumos.G1G2_ins, ItemProcSI.NumProc_itsi, ItemProcSI.InsumoProc_itsi
                                  FROM ItemProcSI 
	                                INNER JOIN Insumos ON Insumos.Empresa_ins = ItemProcSI.Empresa_itsi AND Insumos.Obra_ins = ItemProcSI.Obra_itsi 
		                                AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi
                                 WHERE Empresa_itsi = @EmpresaPar
	                               AND Obra_itsi = @ObraPar
	                               AND PLMes_itsi = @MesPar”, codigoEmpresa, If(codigoObra, "").Replace("'", "''"), mesFechar.ToString(“MM/dd/yyyy”)))

            ' Runs the SQL and fills the repository's default view. The typed properties read in
            ' the Montar methods then refer to the view's current row.
            repSi.loadDefaultView(sbSql.ToString())
            Return repSi

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact, so this
            ' Try/Catch does not change any error.
            Throw
        End Try
    End Function

    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Function MontarListaSIInsumosProcComEstoqueTemp(repSi As ItemProcSI) As List(Of SiInsumosProcComEstoqueTemp)
        Try
            Dim listaItensProcSI = New List(Of SiInsumosProcComEstoqueTemp)()
            ' Starts at wherever the view's cursor is now. A view that is empty or already at EOF
            ' yields an empty list.
            While Not repSi.DefaultView.EOF
                Dim itemProcSi = New SiInsumosProcComEstoqueTemp()
                itemProcSi.Empresa = repSi.Empresa_itsi
                itemProcSi.Obra = repSi.Obra_itsi
                itemProcSi.InsumoProc = repSi.InsumoProc_itsi
                itemProcSi.NumeroProcesso = repSi.NumProc_itsi
                itemProcSi.Produto = repSi.Prod_itsi
                itemProcSi.Contrato = repSi.Contrato_itsi
                itemProcSi.ItemPl = repSi.Item_itsi
                itemProcSi.Servico = repSi.Comp_itsi
                itemProcSi.InsumoPl = repSi.InsumoPL_itsi
                itemProcSi.MesPl = repSi.PLMes_itsi
                ' Unid_ins and G1G2_ins come from the joined Insumos table rather than from
                ' ItemProcSI. They are therefore read by column name and must appear under those
                ' names in the loaded SELECT.
                itemProcSi.UnidInsPl = repSi.GetColumn(“Unid_ins”)
                itemProcSi.G1G2 = repSi.GetColumn(“G1G2_ins”)
                ' CDec fails on a DBNull or non-numeric value, so a row with a null quantity or
                ' price makes the whole call throw.
                itemProcSi.Quantidade = CDec(repSi.Qtde_itsi)
                itemProcSi.Preco = CDec(repSi.Preco_itsi)
                listaItensProcSI.Add(itemProcSi)
                ' Advancing is what ends the loop. Without MoveNext the same row would be added
                ' forever.
                repSi.MoveNext()
            End While
            Return listaItensProcSI
        Catch ex As Exception
            Throw
        End Try
    End Function

    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Function ConsultarAcompanhamentoServicoPorFechamento(codigoEmpresa As Integer, codigoObra As String, mesFechar As DateTime) As List(Of AcServicoInfo)
        Try
            Dim listaAcServico = New List(Of AcServicoInfo)()
            Dim repAcServico = New AcServico()
            Dim sbSql As New StringBuilder

            ' The EXISTS test keeps only progress rows that have a temporary-stock row with the
            ' same product, contract, service and month. Quantities are then summed per product,
            ' contract, service and item.
            sbSql.Append(String.Format(“DECLARE @EmpresaPar SMALLINT;
                                SET @EmpresaPar = {0};
                                DECLARE @ObraPar VARCHAR(5);
                                SET @ObraPar = '{1}';
                                DECLARE @MesPar DATETIME;
                                SET @MesPar = '{2}';
                                SELECT Prod_acs as produto_ac, Contrato_acs as contrato_ac,
                                Serv_acs as servico_ac, Item_acs as item_ac, SUM(Qtde_acs) as qtde_ac
                                FROM AcServico
                                WHERE EXISTS (SELECT 1 FROM EstoqueTemp WHERE EstoqueTemp.Empresa_tmp = AcServico.Empresa_acs AND EstoqueTemp.Obra_tmp = AcServico.Obra_acs 
                                            AND EstoqueTemp.Prod_tmp = AcServico.Prod_acs   AND EstoqueTemp.Contrato_tmp = AcServico.Contrato_acs 
                                            AND EstoqueTemp.Comp_tmp = AcServico.Serv_acs AND EstoqueTemp.Mes_tmp = AcServico.Mes_acs)
                                AND Empresa_acs = @EmpresaPar
                                AND Obra_acs = @ObraPar
                                AND Mes_acs = @MesPar
                                GROUP BY Prod_acs, Contrato_acs, Serv_acs , Item_acs”, codigoEmpresa, If(codigoObra, "").Replace("'", "''"), mesFechar.ToString(“MM/dd/yyyy”)))

            ' The aliases produto_ac, contrato_ac, servico_ac, item_ac and qtde_ac are the column
            ' names in the loaded view when GetToList builds the AcServicoInfo items. Renaming
            ' them in the SQL changes what the mapping sees.
            repAcServico.loadDefaultView(sbSql.ToString())
            Return repAcServico.GetToList(Of AcServicoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes the EstoqueTemp rows matching the company, codigoObra and month, for example before
    ''' that month's temporary stock is rebuilt.
    ''' </summary>
    Public Sub ExcluirEstoqueTempOraFechamento(codigoEmpresa As Integer, codigoObra As String, mesFechar As DateTime)
        Try

            Dim rsTemp = New EstoqueTemp()
            rsTemp.Where.Empresa_tmp.Value = codigoEmpresa
            rsTemp.Where.Obra_tmp.Value = codigoObra
            ' The month is passed as a month-first date string without time, the same form the
            ' SELECT queries use. It therefore matches only Mes_tmp values stored at midnight of
            ' that date.
            rsTemp.Where.Mes_tmp.Value = mesFechar.ToString("MM/dd/yyyy")
            ' The three Where values are combined with AND, so a row is deleted only when company,
            ' codigoObra and month all match.
            rsTemp.Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw
        End Try
    End Sub

    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Function MontarListaEstoqueNaoAplicado(repEstTemp As EstoqueTemp) As List(Of ItensProcNaoAplicados)
        Try

            Dim listaItensTemp = New List(Of ItensProcNaoAplicados)()
            While Not repEstTemp.DefaultView.EOF
                Dim itemTemp = New ItensProcNaoAplicados()
                itemTemp.Empresa = repEstTemp.Empresa_tmp
                itemTemp.Obra = repEstTemp.Obra_tmp
                itemTemp.Produto = repEstTemp.Prod_tmp
                itemTemp.Contrato = repEstTemp.Contrato_tmp
                itemTemp.ItemPl = repEstTemp.Item_tmp
                itemTemp.Servico = repEstTemp.Comp_tmp
                itemTemp.InsumoPl = repEstTemp.Ins_tmp
                itemTemp.MesPl = repEstTemp.Mes_tmp
                itemTemp.InsumoProc = repEstTemp.InsumoProc_tmp
                itemTemp.NumeroProc = repEstTemp.NumProc_tmp
                itemTemp.Quantidade = CDec(repEstTemp.Qtde_tmp)
                itemTemp.Preco = CDec(repEstTemp.Preco_tmp)
                ' PrecoComAcresDesc, G1G2_tmp and TipoIns_tmp are read by name rather than through
                ' typed properties. The query that loaded repEstTemp must return columns with
                ' exactly these names or the read fails.
                itemTemp.PrecoAcresDesc = repEstTemp.GetColumn(“PrecoComAcresDesc”)
                ' As with quantity and price, CDec throws if CompPrecoReal_tmp is null.
                itemTemp.CompPrecoReal = CDec(repEstTemp.CompPrecoReal_tmp)
                itemTemp.G1G2 = repEstTemp.GetColumn(“G1G2_tmp”)
                itemTemp.Tipo = repEstTemp.GetColumn(“TipoIns_tmp”)
                listaItensTemp.Add(itemTemp)
                repEstTemp.MoveNext()
            End While
            Return listaItensTemp
        Catch ex As Exception
            Throw
        End Try
    End Function

    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Function MontarListaEstoqueNaoAplicadoValidacao(rsItem As UAUADODB.Recordset) As List(Of ItensProcNaoAplicados)
        Try

            Dim listaItensTemp = New List(Of ItensProcNaoAplicados)()
            While Not rsItem.EOF()
                Dim itemTemp = New ItensProcNaoAplicados()
                itemTemp.Empresa = rsItem.Fields(“Empresa_est”).Value
                itemTemp.Obra = rsItem.Fields(“Obra_itsi”).Value
                itemTemp.Produto = rsItem.Fields(“Prod_itsi”).Value
                itemTemp.Contrato = rsItem.Fields(“Contrato_itsi”).Value
                itemTemp.ItemPl = rsItem.Fields(“Item_itsi”).Value
                itemTemp.Servico = rsItem.Fields(“Comp_itsi”).Value
                itemTemp.InsumoPl = rsItem.Fields(“InsumoPL_itsi”).Value
                itemTemp.MesPl = rsItem.Fields(“PLMes_itsi”).Value
                itemTemp.InsumoProc = rsItem.Fields(“InsumoProc_itsi”).Value
                itemTemp.NumeroProc = rsItem.Fields(“NumProc_itsi”).Value
                ' Unlike MontarListaEstoqueNaoAplicado, quantity and price are assigned without
                ' CDec. Conversion from the field's Object value happens implicitly because Option
                ' Strict is Off.
                itemTemp.Quantidade = rsItem.Fields(“Qtde_itsi”).Value
                itemTemp.Preco = rsItem.Fields(“Preco_itsi”).Value
                listaItensTemp.Add(itemTemp)
                ' Leaves the caller's recordset at EOF, so reusing it requires repositioning it
                ' first.
                rsItem.MoveNext()
            End While
            Return listaItensTemp
        Catch ex As Exception
            Throw
        End Try
    End Function

    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Function MontarListaServNaoAcomp(repServ As PlanServ) As List(Of ServicosNaoAcompanhados)
        Try

            Dim listaServNaoAcompanhados = New List(Of ServicosNaoAcompanhados)()
            While Not repServ.DefaultView.EOF
                Dim servNaoAcomp = New ServicosNaoAcompanhados()
                servNaoAcomp.Produto = repServ.Prod_pls
                servNaoAcomp.Contrato = repServ.Contrato_pls
                servNaoAcomp.ItemPl = repServ.Item_pls
                servNaoAcomp.Servico = repServ.Serv_pls
                servNaoAcomp.MesPl = repServ.Mes_pls

                ' Qdade_pls is the quantity column name as it stands in PlanServ.
                servNaoAcomp.QtdeServico = repServ.Qdade_pls
                ' ProdEq_plt is read by name because it is not a PlanServ column. The loading
                ' query must join it in under that name.
                servNaoAcomp.ProdEquiq = repServ.GetColumn(“ProdEq_plt”)
                listaServNaoAcompanhados.Add(servNaoAcomp)
                repServ.MoveNext()
            End While
            Return listaServNaoAcompanhados
        Catch ex As Exception
            Throw
        End Try
    End Function


    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Function MontarListaInsumosTransf(repIns As CompIns) As List(Of InsumosTransfNaoAcompanhados)
        Try

            Dim listaInsumoTransf = New List(Of InsumosTransfNaoAcompanhados)()
            While Not repIns.DefaultView.EOF
                Dim insumoTransf = New InsumosTransfNaoAcompanhados()
                insumoTransf.Empresa = repIns.Empresa_cins
                insumoTransf.Obra = repIns.Obra_cins
                insumoTransf.Produto = repIns.Prod_cins
                insumoTransf.Contrato = repIns.Contrato_cins
                insumoTransf.ItemPl = repIns.Item_cins
                insumoTransf.Servico = repIns.Comp_cins
                insumoTransf.InsumoPl = repIns.Ins_cins
                insumoTransf.MesPl = repIns.Mes_cins
                insumoTransf.QtdeIns = repIns.Coef_cins
                ' CoefOri_cins is fetched by name and passed through Dbl before assignment, while
                ' the current coefficient comes from the typed Coef_cins property.
                insumoTransf.QtdeOrigIns = Dbl(repIns.GetColumn(“CoefOri_cins”))
                insumoTransf.PrecoIns = repIns.Preco_cins
                ' Each optional field is set only when its column is not null. On null, the
                ' property keeps whatever value the new InsumosTransfNaoAcompanhados object
                ' started with, instead of failing on a DBNull conversion.
                If Not repIns.IsColumnNull(“EmpresaI_Cins”) Then insumoTransf.EmpresaI = repIns.EmpresaI_Cins
                If Not repIns.IsColumnNull(“PrecoRealizado_Cins”) Then insumoTransf.PrecoRealizado = repIns.PrecoRealizado_Cins
                If Not repIns.IsColumnNull(“PrecoSaldo_Cins”) Then insumoTransf.PrecoSaldo = repIns.PrecoSaldo_Cins
                If Not repIns.IsColumnNull(“ValorAjuste_Cins”) Then insumoTransf.ValorAjuste = repIns.ValorAjuste_Cins
                If Not repIns.IsColumnNull(“ValorComp_cins”) Then insumoTransf.ValorComp = repIns.ValorComp_cins
                If Not repIns.IsColumnNull(“ValorEstorno_Cins”) Then insumoTransf.ValorEstorno = repIns.ValorEstorno_Cins
                If Not repIns.IsColumnNull(“Anexos_Cins”) Then insumoTransf.Anexos = repIns.Anexos_Cins
                listaInsumoTransf.Add(insumoTransf)
                ' Moves to the next CompIns row; the loop ends when the view reaches EOF, leaving
                ' the repository there for any later reader.
                repIns.MoveNext()
            End While
            Return listaInsumoTransf
        Catch ex As Exception


            Throw
        End Try
    End Function

End Class
