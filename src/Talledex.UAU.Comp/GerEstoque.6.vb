' Rebuilds the stock-applied output rows (SiSaida) for one company, site and planning month from
' approved SI items that were issued from stock. BuscarItensAplicados first clears zero-quantity
' rows, and when a saída number is given it also clears that saída's rows. It then reads the
' joined item rows from ConsultarSiAprovadaEstoqueAplicado and prices each one using the process
' decimal places from RetornaQtdeCasasDecProcesso. It inserts one SiSaida row per result row and
' ends with MoverAplicacaoZerada, which works on the zero-price applications of the month. Every
' method creates its own manager objects, and none keeps state between calls.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerEstoque

    'ESTA REGRA ÉSTA BASEADA NA ROTINA CL0073
    Public Sub BuscarItensAplicados(ByVal empresa As Int16, ByVal obra As String, ByVal mesPl As Date, ByVal numeroSaida As Integer)

        ' Holds the grouped query result; the loop reads it through DefaultView and advances it
        ' row by row.
        Dim siAprovada As Repositorio.ItemProcSI = New Repositorio.ItemProcSI
        ' custoTotal has two uses: first it is the input cost passed to CalcSiEstAplicDeQtde, then
        ' it is recomputed as custoUnit * vlUnitario for the row being inserted.
        Dim custoTotal As Double, custoUnit As Double
        Dim valDiferenca As Double, vlUnitario As Double, qtdeSaida As Double, qtdeAtualizar As Double
        Dim valorProporcional As Double
        Dim casasDecimais As ValoresCasasDecProcesso
        Dim siSaidaTotValDiferenca As Repositorio.SiSaida = New Repositorio.SiSaida
        Dim gSiAprovada As GerSiAprovada = New GerSiAprovada
        Dim gSaida As GerSaida = New GerSaida
        Dim infoSaida As Repositorio.SiSaidaInfo = New Repositorio.SiSaidaInfo
        Dim gItemProcSi As GerItemProcSI = New GerItemProcSI
        Dim dtoItem As DTOItemProcSi

        Try

            ' Cleanup runs before the read, so zero-quantity rows are gone before the query and
            ' the inserts run.
            EliminarItemProcQtdeZero(empresa, obra)

            ' With a specific saída, its existing SiSaida rows are removed first, so the inserts
            ' below replace them rather than adding to them; zero or less skips this and touches
            ' all saídas of the month.
            If numeroSaida > 0 Then
                gSaida.ExcluirSiSaidaInsumoProcesso(empresa, obra, numeroSaida, mesPl)
            End If

            siAprovada = ConsultarSiAprovadaEstoqueAplicado(empresa, obra, numeroSaida, mesPl)

            ' An empty result skips the loop, but MoverAplicacaoZerada still runs.
            If siAprovada.RowCount > 0 Then
                While Not siAprovada.DefaultView.EOF

                    'Instancia nova a cada iteração
                    infoSaida = New Repositorio.SiSaidaInfo
                    'Obtem preço
                    If Not IsDBNull(siAprovada.DefaultView.Fields("ValDiferenca_item").Value) AndAlso CDbl(CDec(siAprovada.DefaultView.Fields("ValDiferenca_item").Value)) <> 0 Then

                        ' A process difference exists (non-null, non-zero ValDiferenca_item); the
                        ' Itens_Proc columns can be null because that table is LEFT JOINed in the
                        ' query.
                        If siAprovada.DefaultView.Fields("G1G2_ins").Value = 1 Then

                            ' G1G2_ins = 1 takes the process unit value as the cost.
                            custoTotal = CDec(siAprovada.DefaultView.Fields("ValUnitProc_item").Value)

                        Else

                            ' The product is formed on the raw field values and converted
                            ' afterwards; for example Preco_itsi 12.5 and Qtde_itsi 4 give 50.
                            custoTotal = CDec(siAprovada.DefaultView.Fields("Preco_itsi").Value * siAprovada.DefaultView.Fields("Qtde_itsi").Value)

                        End If
                    Else

                        ' With no difference, the SI unit price alone is the cost passed on.
                        custoTotal = CDec(siAprovada.DefaultView.Fields("Preco_itsi").Value)

                    End If

                    'Consulta para retornar a quantidade de casas decimais do processo
                    casasDecimais = RetornaQtdeCasasDecProcesso(empresa, obra, siAprovada.DefaultView.Fields("NumProc_itsi").Value)

                    'Define informações para criação do objeto utilizado para calcular quantidade aplicada
                    dtoItem = New DTOItemProcSi

                    ' The DTO carries the item key plus the quantity and price decimal places that
                    ' the calculation uses.
                    dtoItem = gItemProcSi.MontarDtoItemProcSi(empresa, obra,
                        siAprovada.DefaultView.Fields("NumProc_itsi").Value, CStr(siAprovada.DefaultView.Fields("InsumoProc_itsi").Value),
                        siAprovada.DefaultView.Fields("Item_itsi").Value, siAprovada.DefaultView.Fields("Prod_itsi").Value,
                        siAprovada.DefaultView.Fields("Contrato_itsi").Value, CStr(siAprovada.DefaultView.Fields("Comp_itsi").Value),
                        CStr(siAprovada.DefaultView.Fields("InsumoPL_itsi").Value), CStr(siAprovada.DefaultView.Fields("PLMes_itsi").Value),
                        casasDecimais.casasDecQtde, casasDecimais.casasDecPreco)

                    ' QtdeEst is the SUM of Saida.Qtde_sai for this group, meaning one saída
                    ' number per row.
                    qtdeSaida = siAprovada.DefaultView.Fields("QtdeEst").Value

                    ' Returns a pair: Item1 is the quantity to write and Item2 the per-unit
                    ' difference, later multiplied by QtdeEst.
                    Dim t = gItemProcSi.CalcSiEstAplicDeQtde(dtoItem, custoTotal, qtdeSaida)

                    'Quantidade correta para os itens da SiSaida
                    qtdeAtualizar = t.Item1
                    'Desconto feito pela UAU ao calcular preço do insumo
                    valDiferenca = t.Item2

                    ' Same G1G2_ins test as above, so the branch taken here matches the one that
                    ' chose custoTotal.
                    If siAprovada.DefaultView.Fields("G1G2_ins").Value = 1 Then

                        ' Here the calculated quantity is the unit count and the SI price the unit
                        ' value, for example 2.5 × 10 = 25 in custoTotal.
                        custoUnit = qtdeAtualizar
                        vlUnitario = CDec(siAprovada.DefaultView.Fields("Preco_itsi").Value)
                        valorProporcional = 0
                    Else

                        ' Otherwise the calculated figure is treated as a value: one unit priced
                        ' at qtdeAtualizar, so 37.4 gives custoUnit 1, vlUnitario 37.4 and
                        ' custoTotal 37.4.
                        custoUnit = 1
                        vlUnitario = CDec(qtdeAtualizar)
                        valorProporcional = qtdeAtualizar - vlUnitario

                        ' Campo calculado pela Rotina 'ManutenháoSiProcFechado
                        siSaidaTotValDiferenca = gSaida.ConsultarTotalValDiferencaSiSaida(empresa, obra,
                                        siAprovada.DefaultView.Fields("NumProc_itsi").Value, CStr(siAprovada.DefaultView.Fields("InsumoProc_itsi").Value))
                        'Caso seja mesma SI
                        If siSaidaTotValDiferenca.RowCount > 0 Then
                            ' Only when the running total of earlier differences plus this row's
                            ' value comes to one cent either way, once rounded to cents, is that total folded into
                            ' this row. Any other gap is left as it is.
                            If Math.Round(Math.Abs(CDec(siSaidaTotValDiferenca.DefaultView.Fields("TotalSiSaida").Value) + valorProporcional), 2) = 0.01 Then
                                ' Example: TotalSiSaida -0.013 plus valorProporcional 0.003 gives
                                ' -0.01, whose absolute value rounds to 0.01, so valorProporcional
                                ' becomes -0.01.
                                valorProporcional = CDec(siSaidaTotValDiferenca.DefaultView.Fields("TotalSiSaida").Value) + valorProporcional
                            End If
                        End If
                    End If

                    Dim unidade As String = Convert.ToString(siAprovada.DefaultView.Fields("UnidProc_item").Value)

                    ' Recomputed after the branch, so the inserted total always equals custoUnit *
                    ' vlUnitario rather than the cost used for the calculation.
                    custoTotal = custoUnit * vlUnitario

                    ' The difference field is the whole saída quantity times the per-unit
                    ' difference from the calculation.
                    infoSaida = gSiAprovada.MontarInfoSiSaida(empresa, obra, siAprovada.DefaultView.Fields("NumSai_sai").Value,
                                siAprovada.DefaultView.Fields("NumProc_itsi").Value, siAprovada.DefaultView.Fields("InsumoProc_itsi").Value,
                                siAprovada.DefaultView.Fields("Item_itsi").Value, siAprovada.DefaultView.Fields("Prod_itsi").Value,
                                siAprovada.DefaultView.Fields("Contrato_itsi").Value, CStr(siAprovada.DefaultView.Fields("Comp_itsi").Value),
                                CStr(siAprovada.DefaultView.Fields("InsumoPL_itsi").Value), CStr(siAprovada.DefaultView.Fields("PLMes_itsi").Value),
                                (siAprovada.DefaultView.Fields("QtdeEst").Value) * valDiferenca, custoUnit, vlUnitario, custoTotal, valorProporcional)

                    ' One insert per result row; rows of the same process and input add to the
                    ' running total that later rows read through
                    ' ConsultarTotalValDiferencaSiSaida.
                    gSaida.InserirSiSaida(infoSaida)

                    ' Without this call EOF never becomes true and the loop does not end.
                    siAprovada.DefaultView.MoveNext()
                End While

            End If

            'Pagamenta de aplicação zerada (modelo antigo) , cria primeira saída e atualiza o preco e a quantidade na ultima saida customizada
            Call MoverAplicacaoZerada(empresa, obra, mesPl)

        Catch ex As Exception
            Throw ex
        Finally
            ' Clears the references in every outcome, including when the exception is rethrown.
            infoSaida = Nothing
            dtoItem = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Handles zero-price SiSaida rows of the month. For each one that has a Saida row under the
    ''' same number, it updates that saída, then runs the zero-saída delete and reformats the
    ''' SiSaida prices.
    ''' </summary>
    Public Sub MoverAplicacaoZerada(ByVal empresa As Int16, ByVal obra As String, ByVal mesPl As Date)

        Dim siSaidaZerada As Repositorio.SiSaida = New Repositorio.SiSaida
        Dim gSaida As GerSaida = New GerSaida
        Dim saidaCustom As Repositorio.Saida = New Repositorio.Saida

        Try

            'Consulta aplicações com preço zero de um determinado mês/obra
            siSaidaZerada = gSaida.BuscarSiSaidaPrecoZero(empresa, obra, mesPl)

            'Percorre todas aplicações com o preço zero
            If siSaidaZerada.RowCount > 0 Then
                ' Rows with no matching Saida are skipped without change.
                While Not siSaidaZerada.DefaultView.EOF

                    'Consulta informações alteradas no módulo de movimentações para cada aplicação com preço zero
                    saidaCustom = gSaida.ConsultarSaidaPorChave(empresa, siSaidaZerada.DefaultView.Fields("NumSai_sisai").Value)

                    'Assume as informações da ultima saida (customizada) para a primeira (gerada pela aplicação)
                    'e exclui a ultima
                    If saidaCustom.RowCount > 0 Then

                        'Atualiza a quantidade e preço da primeira saida
                        gSaida.AtualizarQtdePrecoSaida(empresa, siSaidaZerada.DefaultView.Fields("NumSai_sisai").Value,
                                                   siSaidaZerada.DefaultView.Fields("QtdeSai").Value, saidaCustom.DefaultView.Fields("Qtde_sai").Value,
                                                   saidaCustom.DefaultView.Fields("ValPrecoUnit_sai").Value)

                        'exclui saida zerada
                        Call gSaida.ExcluirSaidaZerada(empresa, siSaidaZerada.DefaultView.Fields("NumSai_sisai").Value)
                        ' Runs after the update and delete, so price formatting works on the data
                        ' as left by those two calls.
                        Call gSaida.FormatarPrecoSiSaida(empresa, siSaidaZerada.DefaultView.Fields("NumSai_sisai").Value)

                    End If

                    ' Advances the cursor; the loop ends only when EOF is reached.
                    siSaidaZerada.DefaultView.MoveNext()
                End While
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Builds and runs the SQL that feeds BuscarItensAplicados, with one row per ItemProcSI key and
    ''' saída number and the issued quantity summed.
    ''' </summary>
    Public Function ConsultarSiAprovadaEstoqueAplicado(ByVal empresa As Int16, ByVal obra As String,
                                                       ByVal numeroSaida As Integer, ByVal mesPl As Date) As Repositorio.ItemProcSI
        Dim strConsulta As StringBuilder = New StringBuilder
        Dim resultado As Repositorio.ItemProcSI = New Repositorio.ItemProcSI
        Dim gSaida As GerSaida = New GerSaida
        Dim consultaSaida As String


        Try

            ' Requisition items must match both the saída number and the SI planning month;
            ' ValDiferenca_ireq is summed with nulls counted as 0.
            strConsulta.AppendLine("    SELECT  ItemProcSI.InsumoProc_itsi, 
                                        ItemProcSI.Comp_itsi, 
                                        ItemProcSI.Item_itsi, 
                                        ItemProcSI.Prod_itsi,
                                        Insumos.G1G2_ins, 
                                        Insumos.Tipo_ins, 
                                        ItemProcSI.InsumoPL_itsi, 
                                        ItemProcSI.PLMes_itsi, 
                                        ItemProcSI.Preco_itsi,
                                        ItemProcSI.NumProc_itsi, 
                                        ItemProcSI.Obra_itsi, 
                                        ItemProcSI.Contrato_itsi, 
                                        ItemProcSI.Qtde_itsi,  
                                        (ItemProcSI.Qtde_itsi * ItemProcSI.Preco_itsi) AS Total, 
                                        Porc_itsi, 
                                        SUM(Saida.Qtde_sai) as QtdeEst, 
                                        NumSai_sai, 
                                        Insumos.Unid_ins, 
                                        Itens_Proc.ValDiferenca_item, 
                                        Itens_Proc.ValUnitProc_item, 
                                        Itens_Proc.UnidProc_item, 
                                        Itens_Proc.subTotal_item, 
                                        Itens_Proc.QtdeProc_Item, 
                                        (Itens_Proc.subTotal_item / Itens_Proc.QtdeProc_Item ) subtotal_item2, 
                                        SUM(COALESCE(ValDiferenca_ireq, 0)) AS  ValDiferenca_ireq
                                FROM ItemProcSI
                                INNER JOIN Saida
                                    ON Empresa_itsi = Empresa_sai
                                    AND Obra_itsi = Obra_sai
                                    AND InsumoProc_itsi = Ins_sai
                                    AND NumProc_itsi = NumProc_sai
                                INNER JOIN ItensRequisicoes 
                                    ON Saida.Empresa_sai = ItensRequisicoes.Empresa_ireq  
                                    AND Saida.NumProc_sai = ItensRequisicoes.NumProc_ireq  
                                    AND Saida.NumRequisicao_Sai = ItensRequisicoes.NumRequisicao_ireq  
                                    AND Saida.NumSai_sai = ItensRequisicoes.NumEst_ireq 
                                    AND MesPL_ireq = PLMes_itsi
                                INNER JOIN Insumos 
                                    ON Insumos.Empresa_ins = ItemProcSI.Empresa_itsi 
                                    AND Insumos.Obra_ins = ItemProcSI.Obra_itsi 
                                    AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi
                                LEFT JOIN Itens_Proc 
                                    ON Itens_Proc.NumProc_Item    = ItemProcSI.NumProc_itsi 
                                    AND Itens_Proc.CodInsProc_Item = ItemProcSI.InsumoProc_itsi 
                                    And Itens_Proc.Empresa_item = ItemProcSI.Empresa_itsi 
                                    And Itens_Proc.ObraProc_Item   = ItemProcSI.Obra_itsi  ")

            'Caso o numero da requisição seja passado, traz somente o insumo requisitado
            consultaSaida = gSaida.RetornarSqlConsultaInsumoProcessoSaida(empresa, obra, numeroSaida)

            ' An empty string adds no filter. Otherwise the subquery must expose Processo and
            ' Insumo columns, and only items matching it are kept.
            If Not consultaSaida.Equals("") Then
                strConsulta.AppendLine($"   INNER JOIN ( {consultaSaida} ) AS SaidaTmp
                                        ON NumProc_itsi = Processo
                                        AND InsumoProc_itsi = Insumo ")
            End If

            ' mesPl is moved to the first of its month before formatting, so any day of the month
            ' selects the same requisitions; quotes in obra are doubled to keep the literal
            ' intact.
            strConsulta.AppendLine($"   WHERE Empresa_sai = {empresa}
                                AND MesPL_ireq = '{New Date(mesPl.Year, mesPl.Month, 1).ToString("MM/dd/yyyy")}'
                                And Obra_sai = '{Replace(obra, "'", "''")}'
                                And ControlaEst_sai = 1 ")

            ' Zero or a negative number means every saída of the month.
            If numeroSaida > 0 Then
                strConsulta.AppendLine($" AND NumSai_sai = {numeroSaida} ")
            End If

            ' Every non-aggregated selected column is grouped, so QtdeEst and ValDiferenca_ireq
            ' are totals per saída. The ordering keeps rows of the same process and input together
            ' for the running difference total.
            strConsulta.AppendLine(" GROUP BY  ItemProcSI.InsumoProc_itsi, ItemProcSI.Comp_itsi, ItemProcSI.Item_itsi,
                                        ItemProcSI.Prod_itsi, ItemProcSI.InsumoPL_itsi, ItemProcSI.PLMes_itsi,
                                        ItemProcSI.NumProc_itsi, ItemProcSI.Obra_itsi, Insumos.G1G2_ins,
                                        ItemProcSI.Contrato_itsi, Insumos.Tipo_ins, Porc_itsi, Qtde_itsi, 
                                        Preco_itsi, Empresa_sai, Obra_sai, NumProc_sai, Ins_sai, NumSai_sai, Insumos.Unid_ins,
                                        Itens_Proc.ValDiferenca_item, Itens_Proc.ValUnitProc_item, Itens_Proc.UnidProc_item,
                                        Itens_Proc.subTotal_item, Itens_Proc.QtdeProc_Item
                                        ORDER BY ItemProcSI.NumProc_itsi, ItemProcSI.InsumoProc_itsi, ItemProcSI.Comp_itsi, ItemProcSI.Item_itsi,
                                        ItemProcSI.Prod_itsi, ItemProcSI.InsumoPL_itsi, ItemProcSI.PLMes_itsi,
                                        ItemProcSI.Obra_itsi, ItemProcSI.Contrato_itsi ")


            ' Fills the repository's default view, which callers walk with EOF and MoveNext.
            resultado.loadDefaultView(strConsulta.ToString())


            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Reads the quantity and price decimal places configured for a payment process.
    ''' </summary>
    Public Function RetornaQtdeCasasDecProcesso(ByVal empresa As Int16, ByVal obra As String, ByVal processo As Integer) As ValoresCasasDecProcesso

        Dim quantidadeCasas As New ValoresCasasDecProcesso
        Dim gProcPag As GerProcessoPagamento = New GerProcessoPagamento
        Dim dadosProc As Repositorio.DadosProcParam = New Repositorio.DadosProcParam

        Try

            dadosProc = gProcPag.ConsultarDadosProcParamPorChave(empresa, obra, processo)

            ' When no parameter row exists, the returned object keeps its default field values.
            If dadosProc.RowCount > 0 Then
                quantidadeCasas.casasDecQtde = dadosProc.CasaDecQtde_ProcPar
                quantidadeCasas.casasDecPreco = dadosProc.CasaDecPreco_ProcPar
            End If

            Return quantidadeCasas

        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Deletes zero-quantity records for the company and site across three tables.
    ''' </summary>
    Public Sub EliminarItemProcQtdeZero(ByVal empresa As Int16, ByVal obra As String)

        Dim gProcP As GerProcessoPagamento = New GerProcessoPagamento
        Dim gSaida As GerSaida = New GerSaida

        Try

            ' The calls run in a fixed order: process links, then SiSaida rows, then ItemProcSI
            ' rows last.
            gProcP.ExcluirProcVincQtdeZero(empresa, obra)
            gSaida.ExcluirSiSaidaQtdeZero(empresa, obra)
            gProcP.ExcluirItemProcSiQtdeZero(empresa, obra)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub


End Class
