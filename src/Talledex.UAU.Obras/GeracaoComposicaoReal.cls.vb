' Builds the T-SQL text that resets, updates or inserts CompIns coefficient and price rows, and
' sums quantities and process values from lists held by the class. The twelve-parameter
' MontarQueryUpdateCompins does all the UPDATE composition. The two shorter overloads only gather
' its key values from a recordset row or an AprovacaoRealizada, and
' MontarQueryUpdateOuInsertCompins embeds its output in an IF EXISTS batch. The three
' MontarQueryUpdateInicial builders return statements that zero coefficients and prices, either
' for one month or for rows marked inactive. Quantity and process sums read _listaServicos,
' _listaAcompanhamentos and _listaProcessos, so those lists must be filled before the sums mean
' anything, while the two Folha functions query through cmd instead.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GeracaoComposicaoReal

#Region "Atributos Privados"
#End Region

#Region "Funções Privadas"
    Private Function RetornarQtdeAcompanhadaParaOServico(chave As String) As Double

        Try
            ' A non-empty _listaServicos takes priority: the acompanhamento list is read only when
            ' no services are loaded at all, not when the key merely has no match in
            ' _listaServicos.
            If _listaServicos.Count > 0 Then

                ' Sum over an empty FindAll result is 0, so a key with no match yields 0 rather
                ' than an error.
                Return _listaServicos.FindAll(Function(x) x.FormatarChave() = chave).Sum(Function(x) x.Qdade_pls)

            Else

                Return _listaAcompanhamentos.FindAll(Function(x) x.FormatarChave() = chave).Sum(Function(x) x.Qtde_acs)

            End If
        Catch ex As Exception

            ' A bare Throw rethrows the same exception with its stack trace intact, so this Try
            ' block changes nothing for callers; every function below repeats the pattern.
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Sums Qdade_pls from _listaServicos for the key, ignoring _listaAcompanhamentos even when
    ''' _listaServicos is empty, in which case the result is 0.
    ''' </summary>
    Private Function RetornarQtdeParaOServicoInativo(chave As String) As Double

        Try

            Return _listaServicos.FindAll(Function(x) x.FormatarChave() = chave).Sum(Function(x) x.Qdade_pls)

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Gives the same result as RetornarQtdeParaOServicoInativo for any key: the Qdade_pls total of
    ''' matching _listaServicos entries.
    ''' </summary>
    Private Function RetornarQtdeParaOServico(chave As String) As Double

        Try

            Return _listaServicos.FindAll(Function(x) x.FormatarChave() = chave).Sum(Function(x) x.Qdade_pls)

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Takes produto, contrato, item, serviço and preço from the current recordset row but empresa,
    ''' obra, insumo and G1G2 from the approval item, then delegates to the full builder.
    ''' </summary>
    Private Function MontarQueryUpdateCompins(rs As Fields,
                                              item As AprovacaoRealizada,
                                              mes As Date,
                                              coeficiente As Double,
                                              tipoAtualizacao As TpAtlzCompins) As String

        Try
            ' Prod_si, Contrato_si and Preco_si must hold numeric values; a null or non-numeric
            ' field makes the Parse calls throw before any SQL is built.
            Return MontarQueryUpdateCompins(item.Empresa,
                                            item.Obra,
                                            Integer.Parse(rs("Prod_si").Value),
                                            Integer.Parse(rs("Contrato_si").Value),
                                            rs("Item_si").Value.ToString(),
                                            rs("Comp_si").Value.ToString(),
                                            item.InsumoPL,
                                            mes,
                                            coeficiente,
                                            Double.Parse(rs("Preco_si").Value),
                                            item.G1G2,
                                            tipoAtualizacao)
        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Takes every key value from the approval item itself, so only the month, coefficient, price
    ''' and update mode come from the caller.
    ''' </summary>
    Private Function MontarQueryUpdateCompins(item As AprovacaoRealizada,
                                              mes As Date,
                                              coeficiente As Double,
                                              preco As Double,
                                              tipoAtualizacao As TpAtlzCompins) As String

        Try
            Return MontarQueryUpdateCompins(item.Empresa,
                                            item.Obra,
                                            item.Produto,
                                            item.Contrato,
                                            item.Item,
                                            item.Servico,
                                            item.InsumoPL,
                                            mes,
                                            coeficiente,
                                            preco,
                                            item.G1G2,
                                            tipoAtualizacao)
        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Produces one UPDATE whose SET clause depends on tipoAtualizacao and whose WHERE clause
    ''' matches the full eight-column CompIns key, so at most the single row for that key is
    ''' touched.
    ''' </summary>
    Private Function MontarQueryUpdateCompins(empresa As Short,
                                              obra As String,
                                              produto As Integer,
                                              contrato As Integer,
                                              item As String,
                                              servico As String,
                                              insumo As String,
                                              mes As Date,
                                              coeficiente As Double,
                                              preco As Double,
                                              G1G2 As Enumeradores.G1G2,
                                              tipoAtualizacao As TpAtlzCompins) As String
        Try
            Dim sql As String = "UPDATE Compins "


            ' Str is used for every number because it always writes a dot as the decimal separator
            ' whatever the current culture, e.g. Str(0.25) gives " 0.25"; the leading space is
            ' harmless inside SQL.
            Select Case tipoAtualizacao

                Case TpAtlzCompins.AtualizacaoSimples


                    sql += String.Format("SET coef_cins  = {0}
                                ,preco_cins = {1} ",
                Str(coeficiente),
                                             Str(preco))

                Case TpAtlzCompins.IncrementoCoeficiente


                    ' Example: coeficiente 0.25 and preco 10 give "SET coef_cins = coef_cins +
                    ' 0.25, preco_cins = 10", so the coefficient accumulates across calls while
                    ' the price is overwritten.
                    sql += String.Format("SET coef_cins  = coef_cins + {0}
                                ,preco_cins = {1} ",
                                         Str(coeficiente),
                                         Str(preco))

                Case TpAtlzCompins.IncrementoPreco


                    ' Mirror of the previous case: the coefficient is overwritten and the price
                    ' accumulates onto the stored preco_cins.
                    sql += String.Format("SET coef_cins  = {0}
                                ,preco_cins = preco_cins + {1} ",
                                         Str(coeficiente),
                                         Str(preco))
                ' The three Somente cases leave the other column untouched;
                ' IncrementoSomenteCoeficiente adds to the stored coefficient without writing a
                ' price.
                Case TpAtlzCompins.SomenteCoeficiente

                    sql += String.Format("SET coef_cins  = {0} ",
                                         Str(coeficiente))

                Case TpAtlzCompins.SomentePreco

                    sql += String.Format("SET preco_cins = {0} ",
                                         Str(preco))

                Case TpAtlzCompins.IncrementoSomenteCoeficiente

                    sql += String.Format("SET coef_cins = coef_cins + {0} ",
                                         Str(coeficiente))


            End Select

            ' For quantity-type items the price is also copied into precorealizado_cins and the
            ' saldo is cleared; the leading comma makes this continue whichever SET clause was
            ' chosen above.
            If G1G2 = Enumeradores.G1G2.Quantidade Then

                sql += String.Format(" ,precorealizado_cins = {0},
                           precosaldo_cins = 0 ",
                           Str(preco))

            End If

            ' Text columns have single quotes doubled so a value such as O'Brien stays inside its
            ' literal. A month of 5 March 2024 renders as '03/05/2024', month first.
            sql += String.Format("WHERE empresa_cins =  {0} 
                       AND obra_cins    = '{1}'
                       AND prod_cins    =  {2}
                       AND contrato_cins = {3}
                       AND item_cins    = '{4}' 
                       AND comp_cins    = '{5}' 
                       AND ins_cins     = '{6}' 
                       AND mes_cins     = '{7}'",
                           empresa,
                           Replace(obra, "'", "''"),
                           produto,
                           contrato,
                           Replace(item, "'", "''"),
                           Replace(servico, "'", "''"),
                           Replace(insumo, "'", "''"),
                           mes.ToString("MM/dd/yyy"))

            Return sql

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Returns a batch that updates the row when its key already exists and otherwise creates it,
    ''' first making sure InsumoMes has an entry for that insumo and month.
    ''' </summary>
    Private Function MontarQueryUpdateOuInsertCompins(empresa As Short,
                                                      obra As String,
                                                      produto As Integer,
                                                      contrato As Integer,
                                                      item As String,
                                                      servico As String,
                                                      insumo As String,
                                                      mes As Date,
                                                      coeficiente As Double,
                                                      preco As Double,
                                                      G1G2 As Enumeradores.G1G2,
                                                      tipoAtualizacao As TpAtlzCompins) As String

        Try

            ' Placeholders 0–7 repeat the CompIns key for the existence check and 8 is the UPDATE
            ' from the full builder. In the ELSE branch the latest existing InsumoMes row for the
            ' insumo is copied under the new month; if the insumo has no InsumoMes row at all,
            ' that SELECT yields nothing and no month row is created. The new CompIns row stores
            ' coeficiente in both coef_cins and CoefOri_cins and zero saldo and realizado, so
            ' increment modes and the G1G2 realizado rule apply only when the row already exists.
            Return String.Format("IF EXISTS(SELECT NULL FROM CompIns 
                              WHERE Empresa_cins = {0} AND Obra_cins = '{1}' AND Prod_cins = {2} AND Contrato_cins = {3} AND Item_cins = '{4}' 
                              AND Comp_cins = '{5}' AND Ins_cins = '{6}' AND Mes_cins = '{7}')
                                {8}
                              ELSE BEGIN
                              IF NOT EXISTS(SELECT NULL FROM InsumoMes WHERE Empresa_insm = {9} AND Obra_insm = '{10}' AND CodIns_insm = '{11}' AND Mes_insm = '{12}') 
                                  INSERT INTO InsumoMes
                                  SELECT TOP 1 im.Empresa_insm, im.Obra_insm, im.CodIns_insm, '{13}', im.Tpagto_insm,
                                              im.Ncompra_insm, im.NumPgto_insm, im.Compra_insm, im.AntCompra_insm,
                                              im.Util_insm, im.Tvenc_insm, im.Tcompra_insm, im.FezFolha_insm
                                  FROM InsumoMes AS im
                                  WHERE im.Empresa_insm = {14} AND im.Obra_insm = '{15}' AND im.CodIns_insm = '{16}' 
                                  ORDER BY im.Mes_insm DESC
                              INSERT INTO CompIns
                               (Empresa_cins, Obra_cins, Item_cins, Mes_cins, Comp_cins, Prod_cins, Contrato_cins, Ins_cins, coef_cins, CoefOri_cins, preco_cins, Anexos_Cins, EmpresaI_Cins, PrecoSaldo_Cins, PrecoRealizado_Cins)
                               VALUES
                               ({17}, '{18}', '{19}', '{20}', '{21}', {22}, {23}, '{24}', {25}, {26}, {27}, NULL, NULL, 0, 0)
                              END",
                                 empresa,
                                 Replace(obra, "'", "''"),
                                 produto,
                                 contrato,
                                 Replace(item, "'", "''"),
                                 Replace(servico, "'", "''"),
                                 Replace(insumo, "'", "''"),
                                 mes.ToString("MM/dd/yyyy"),
                                 MontarQueryUpdateCompins(empresa, obra, produto, contrato, item, servico, insumo, mes, coeficiente, preco, G1G2, tipoAtualizacao),
                                 empresa,
                                 Replace(obra, "'", "''"),
                                 Replace(insumo, "'", "''"),
                                 mes.ToString("MM/dd/yyyy"),
                                 mes.ToString("MM/dd/yyyy"),
                                 empresa,
                                 Replace(obra, "'", "''"),
                                 Replace(insumo, "'", "''"),
                                 empresa,
                                 Replace(obra, "'", "''"),
                                 Replace(item, "'", "''"),
                                 mes.ToString("MM/dd/yyyy"),
                                 Replace(servico, "'", "''"),
                                 produto,
                                 contrato,
                                 Replace(insumo, "'", "''"),
                                 Str(coeficiente),
                                 Str(coeficiente),
                                 Str(preco))

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Builds the reset for one month of an obra: coefficient, saldo and realizado go to 0, while
    ''' the price is cleared only for insumos whose G1G2_ins is 2 and kept for all others.
    ''' </summary>
    Private Function MontarQueryUpdateInicialCompins(plan As Comp.Planejamento) As String

        Dim query As String = String.Empty

        Try

            ' The inner join with Insumos restricts the reset to CompIns rows whose insumo exists
            ' in Insumos for the same empresa and obra; rows without such an entry are left as
            ' they are.
            query = String.Format("UPDATE CompIns
                    SET coef_cins = 0,
                        preco_cins = CASE WHEN G1G2_ins = 2 THEN 0 ELSE preco_cins END,
                        precosaldo_cins = 0,
                        precorealizado_cins = 0
                    FROM CompIns
                    INNER JOIN Insumos
                    ON  empresa_cins = Empresa_ins
                    AND obra_cins = Obra_ins
                    AND ins_cins = Cod_ins
                    WHERE  empresa_cins = {0}
                    AND obra_cins = '{1}'
                    AND mes_cins = '{2}'", plan.Empresa, Replace(plan.Obra, "'", "''"), plan.MesFormatado)

            ' A non-empty plan.Item narrows the reset to the single row given by item, produto,
            ' contrato, serviço and insumo; with Item empty or Nothing, the whole month of the
            ' obra is reset.
            If Not IsNothing(plan.Item) AndAlso plan.Item <> "" Then

                query += String.Format("AND item_cins = '{0}'
                         AND prod_cins = {1}
                         AND contrato_cins = {2}
                         AND comp_cins = '{3}'
                         AND ins_cins = '{4}'", Replace(plan.Item, "'", "''"), plan.Produto, plan.Contrato, Replace(plan.Servico, "'", "''"), Replace(plan.Insumo, "'", "''"))

            End If

            Return query

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Zeroes coefficient and all price columns for rows whose PlanInsumo entry has AtInat_pi = 1,
    ''' across every month of the obra, produto and contrato, skipping any month that has a Volta
    ''' row for the same empresa and obra.
    ''' </summary>
    Private Function MontarQueryUpdateInicialCompInsInativos(plan As Comp.Planejamento) As String

        Try

            Dim query As String = String.Empty

            ' No month filter is applied here; the NOT EXISTS on Volta is the only thing excluding
            ' months, evaluated for each CompIns row's own Mes_cins.
            query = String.Format("UPDATE CompIns
                    SET coef_cins = 0,
                        preco_cins = 0,
                        precosaldo_cins = 0,
                        precorealizado_cins = 0
                    FROM CompIns
                    INNER JOIN Insumos
                        ON  empresa_cins = Empresa_ins
                        AND obra_cins = Obra_ins
                        AND ins_cins = Cod_ins
                    INNER JOIN PlanInsumo ON PlanInsumo.Empresa_pi = CompIns.Empresa_cins AND PlanInsumo.Obra_pi = CompIns.Obra_cins 
		                AND PlanInsumo.Prod_pi = CompIns.Prod_cins AND PlanInsumo.Contrato_pi = CompIns.Contrato_cins 
                        AND PlanInsumo.Item_pi = CompIns.Item_cins
		                AND PlanInsumo.Serv_pi = CompIns.Comp_cins AND PlanInsumo.CodIns_pi = CompIns.Ins_cins
                    WHERE  empresa_cins = {0}
                    AND obra_cins = '{1}'
                    AND Prod_cins = {2}
                    AND Contrato_cins = {3}
                    AND PlanInsumo.AtInat_pi = 1 
                    AND NOT EXISTS(SELECT NULL
                                    FROM   Volta AS v
                                    WHERE  v.Empresa_vo = empresa_cins
                                            AND v.Obra_vo = obra_cins
                                            AND v.Mes_vo = Mes_cins) ", plan.Empresa, Replace(plan.Obra, "'", "''"), plan.Produto, plan.Contrato)

            ' The three optional filters are independent, so any combination of item, serviço and
            ' insumo can narrow the set.
            If Not String.IsNullOrEmpty(plan.Item) Then
                ' Item is matched as a prefix: an item of "01" also resets rows of "01.02" and
                ' "01.02.03".
                query += String.Format("AND item_cins LIKE '{0}%'", Replace(plan.Item, "'", "''"))
            End If

            If Not String.IsNullOrEmpty(plan.Servico) Then
                query += String.Format("AND comp_cins = '{0}'", Replace(plan.Servico, "'", "''"))
            End If

            If Not String.IsNullOrEmpty(plan.Insumo) Then
                query += String.Format("AND ins_cins = '{0}'", Replace(plan.Insumo, "'", "''"))
            End If

            Return query
        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Same month-scoped shape as MontarQueryUpdateInicialCompins, except that the price is zeroed
    ''' for every insumo rather than only those with G1G2_ins = 2.
    ''' </summary>
    Private Function MontarQueryUpdateInicialCompinsInativo(plan As Comp.Planejamento) As String

        Try

            Dim query As String = String.Empty

            query = String.Format("UPDATE CompIns
                    SET coef_cins = 0,
                        preco_cins = 0,
                        precosaldo_cins = 0,
                        precorealizado_cins = 0
                    FROM CompIns
                    INNER JOIN Insumos
                    ON  empresa_cins = Empresa_ins
                    AND obra_cins = Obra_ins
                    AND ins_cins = Cod_ins
                    WHERE  empresa_cins = {0}
                    AND obra_cins = '{1}'
                    AND mes_cins = '{2}'", plan.Empresa, Replace(plan.Obra, "'", "''"), plan.MesFormatado)

            ' As in the other month reset, a non-empty Item requires Servico and Insumo to
            ' identify the single row being cleared.
            If Not IsNothing(plan.Item) AndAlso plan.Item <> "" Then

                query += String.Format("AND item_cins = '{0}'
                         AND prod_cins = {1}
                         AND contrato_cins = {2}
                         AND comp_cins = '{3}'
                         AND ins_cins = '{4}'", Replace(plan.Item, "'", "''"), plan.Produto, plan.Contrato, Replace(plan.Servico, "'", "''"), Replace(plan.Insumo, "'", "''"))

            End If

            Return query

        Catch ex As Exception

            Throw

        End Try

    End Function

    Private Function RetornarTotalInsumosFolha(empresa As Short, obra As String, insumo As String, mes As Date) As Double
        Try

            ' Reads TotalSI from the current row only, so the query must return its total on that
            ' row.
            Return cmd.LoadSqlRecordset(Me.MontarSQLParaTotalInsumosFolha(empresa, obra, insumo, mes)).Fields("TotalSI").Value

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Returns the recordset from cmd.LoadSqlRecordset for the services linked to the insumo in
    ''' that month, leaving it to the caller to iterate and close.
    ''' </summary>
    Private Function RetornarServicosDoInsumoFolha(empresa As Short, obra As String, insumo As String, mes As Date) As Recordset

        Try

            Return cmd.LoadSqlRecordset(Me.MontarSQLServicosDoInsumoFolha(empresa, obra, insumo, mes))

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Adds ValorBruto over every _listaProcessos entry for the empresa, obra and process number,
    ''' so a process split across several entries is totalled; no match gives 0.
    ''' </summary>
    Private Function RetornarValorTotalProcesso(empresa As Short, obra As String, processo As Integer) As Double

        Try

            Return _listaProcessos.FindAll(Function(x) x.Empresa = empresa AndAlso x.Obra = obra AndAlso x.NumProcesso = processo).Sum(Function(y) y.ValorBruto)

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Adds ValorLiquido over entries whose ProcessoFormatado appears in the list, so linked
    ''' processes are included by listing their formatted numbers alongside the main one.
    ''' </summary>
    Private Function RetornarValorLiquidoIncluindoProcessosVinculados(empresa As Short, obra As String, processos As List(Of String)) As Double

        Try

            ' Each process entry is counted at most once even if its number is repeated in
            ' processos, and an empty list yields 0.
            Return _listaProcessos.FindAll(Function(x) x.Empresa = empresa AndAlso x.Obra = obra AndAlso processos.Contains(x.ProcessoFormatado)).Sum(Function(y) y.ValorLiquido)

        Catch ex As Exception

            Throw

        End Try
    End Function


#End Region

End Class
