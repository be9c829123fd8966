' Computes per-contract totals for many contracts at once: the measured value (optionally with
' additions and readjustment), the readjusted remaining balance, the amounts already paid and the
' amounts still payable. Each value comes from grouped SQL queries filtered by a WHERE fragment
' the caller builds, and the method then walks the ADO recordset. Rows land in class-level
' dictionaries keyed by company and contract joined with underscores, with the site added for the
' payment totals. Each method then copies the entries named in listaContratos into a new result
' dictionary. The four calculation methods share the contador, iterator and factor fields, which
' they reset on entry and use to raise DispararLogEvento about every tenth of the rows.
Imports System.Text
Imports Talledex.UAU.Comp

Partial Public Class MedicaoContrato

#Region "Properties"
    Implements IDisposable

    ' iterator stands once, in MedicaoContrato.vb.
#If False Then
    Private iterator As Integer
#End If

#End Region

#Region "FUNÇÕES ENTERPRISE"

    ''' <summary>
    ''' Returns one value per listed contract key. With consideraParametro False it first loads the
    ''' measured sums from the database into the shared valoresMedidosPorContrato; with True it
    ''' relies on what that dictionary already holds. With blnReajuste False the values are returned
    ''' as they are; with True the additions and readjustment amounts are added on top.
    ''' </summary>
    Private Function CalculaValorMedidoMultiplosContratos(blnReajuste As Boolean, consideraParametro As Boolean, whereContratos As StringBuilder, listaContratos As List(Of String)) As Dictionary(Of String, Double)
        Dim entity As New Talledex.UAU.DAL.SqlClientEntity
        Dim rst As UAUADODB.Recordset
        Dim sql As String = ""
        Dim dictResults As New Dictionary(Of String, Double)
        Try

            ' These progress fields live at class level and every multi-contract method uses them,
            ' so each method resets them before its own loop. A leftover iterator from an earlier
            ' call would move the log thresholds.
            contador = 0
            iterator = 1
            factor = 0

            ' When consideraParametro is True no query runs here, so valoresMedidosPorContrato
            ' must already hold an entry for every contract in listaContratos.
            If Not consideraParametro Then
                ' CALCULO DO VALOR MEDIDO S/ IMPOSTO
                sql = " SELECT Empresa_med, Contrato_med, SUM(CAST(Total_item AS NUMERIC(18,2))) AS ValorMedido " +
                   " FROM Medicoes   " +
                   "  INNER JOIN ItensMedicao" +
                   "        ON  ItensMedicao.Empresa_Item = Medicoes.Empresa_med" +
                   "        AND ItensMedicao.Contrato_Item = Medicoes.Contrato_med" +
                   "        AND ItensMedicao.CodMed_Item = Medicoes.Cod_med" +
                     String.Format(" WHERE ({0})", whereContratos.ToString()) +
                   " GROUP BY Empresa_med, Contrato_med"

                ' whereContratos is inserted verbatim and must name the Medicoes columns
                ' Empresa_med and Contrato_med. The additions query later rewrites exactly those
                ' two names.
                rst = entity.LoadSqlRecordset(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                While Not rst.EOF
                    ' The key joins company and contract with an underscore, e.g. company 1 and
                    ' contract 25 give "1_25". Entries of listaContratos are looked up in this
                    ' same form.
                    Dim chave As String = String.Format("{0}_{1}", rst.Fields("Empresa_med").Value, rst.Fields("Contrato_med").Value)
                    valoresMedidosPorContrato(chave) = Dbl(rst.Fields("ValorMedido").Value)

                    contador += 1
                    ' factor is a tenth of the row count. With 50 rows it is 5, so an event fires
                    ' at rows 5, 10, … 50. iterator moves to the next multiple only after a hit,
                    ' so each threshold logs once.
                    factor = rst.RecordCount / 10
                    If contador = iterator * factor Then
                        DispararLogEvento(String.Format("Calculando valores medidos do contrato: {0} Empresa: {1}", rst.Fields("Contrato_med").Value, rst.Fields("Empresa_med").Value), contador, rst.RecordCount)
                        iterator += 1
                    End If

                    rst.MoveNext()
                End While
            End If

            'SOMA-SE O VALOR DE ACRÉSCIMOS/DESCONTOS
            If Not blnReajuste Then
                ' Without readjustment the result is only the measured value, copied out for each
                ' listed contract.
                For Each contrato In listaContratos
                    dictResults(contrato) = valoresMedidosPorContrato(contrato)
                Next

                Return dictResults
            Else
                Dim dictAcresMedicao As New Dictionary(Of String, Double)

                ' Only AcresDescMedicao rows with Tipo_Acd = 0 are summed. The caller's filter is
                ' reused after its two Medicoes column names are swapped for the AcresDescMedicao
                ' ones, so any other column named in the filter is left unchanged.
                If Not consideraParametro Then
                    ' CALCULO DO VALOR DE ACRESCIMOS/DESCONTOS
                    sql = " SELECT Empresa_Acd, Contrato_Acd, CAST(ISNULL(SUM(Valor_Acd),0) AS NUMERIC(18,2)) AS Acrescimos " +
                              " FROM AcresDescMedicao " +
                              String.Format(" WHERE ({0})", whereContratos.ToString().Replace("Empresa_med", "Empresa_Acd").Replace("Contrato_med", "Contrato_Acd")) +
                              " AND Tipo_Acd = 0 " +
                              " GROUP BY Empresa_Acd, Contrato_Acd"
                    rst = entity.LoadSqlRecordset(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
                    While Not rst.EOF
                        Dim chave As String = String.Format("{0}_{1}", rst.Fields("Empresa_Acd").Value, rst.Fields("Contrato_Acd").Value)
                        dictAcresMedicao(chave) = Dbl(rst.Fields("Acrescimos").Value)

                        rst.MoveNext()
                    End While
                Else
                    ' With consideraParametro set, the additions come from valorAcrescimo already
                    ' held in _ContratosValoresMedidos instead of from the database. They are
                    ' added in place, so valoresMedidosPorContrato keeps the increased value after
                    ' the call.
                    For Each contrato In listaContratos
                        valoresMedidosPorContrato(contrato) += _ContratosValoresMedidos(contrato).valorAcrescimo
                    Next
                End If

                If Not consideraParametro Then
                    For Each contrato In listaContratos
                        ' Contracts with no Tipo_Acd = 0 rows have no entry in dictAcresMedicao,
                        ' hence the ContainsKey check; such contracts keep their measured value.
                        ' Matching contracts are increased in place in the shared dictionary.
                        If dictAcresMedicao.ContainsKey(contrato) Then
                            valoresMedidosPorContrato(contrato) += dictAcresMedicao(contrato)
                        End If
                    Next

                End If

                ' CALCULO DO ACRESCIMO/DSCTO APLICADO NO CONTRATO (obs.: o Dsct/Reajuste est alterando o valor acr/dsct da Medicao).
                sql = "SELECT Medicoes.Empresa_med, Medicoes.Contrato_med, ISNULL(Medicoes.DataReajuste_med, GETDATE()) AS DataReajuste_med, ItensMedicao.Ins_Item, ItensMedicao.ItensCont_Item, ItensContrato.Reaj_itens, SUM(CAST(Total_item AS NUMERIC(18,2))) AS Valor, Obra_cont  " +
                         "FROM Medicoes " +
                         " INNER JOIN Contratos c " +
                         " ON c.Empresa_cont = Medicoes.Empresa_med " +
                         " AND c.Cod_cont = Medicoes.Contrato_med   " +
                         "  INNER JOIN ItensMedicao " +
                         "        ON  ItensMedicao.Empresa_Item = Medicoes.Empresa_med " +
                         "        AND ItensMedicao.Contrato_Item = Medicoes.Contrato_med " +
                         "        AND ItensMedicao.CodMed_Item = Medicoes.Cod_med " +
                         "  INNER JOIN ItensContrato " +
                         "        ON  ItensContrato.Empresa_itens = ItensMedicao.Empresa_Item " +
                         "        AND ItensContrato.Contrato_itens = ItensMedicao.Contrato_Item " +
                         "        AND ItensContrato.Serv_itens = ItensMedicao.Ins_Item " +
                         "        AND ItensContrato.Item_Itens = ItensMedicao.ItensCont_Item " +
                         String.Format("WHERE ({0})", whereContratos.ToString()) +
                         "   AND (Medicoes.Status_med NOT IN (1,2))" +
                         "   AND  ItensContrato.Reaj_itens > 0 " +
                         "GROUP BY Medicoes.Empresa_med, Medicoes.Contrato_med, ISNULL(Medicoes.DataReajuste_med, GETDATE()), ItensMedicao.Ins_Item, ItensContrato.Reaj_itens, ItensMedicao.ItensCont_Item, Obra_cont"
                ' This query keeps only measurements whose Status_med is not 1 or 2 and items
                ' whose Reaj_itens is above 0. It returns one row per company, contract,
                ' readjustment date, input, item and site, and it runs whatever the value of
                ' consideraParametro.
                rst = entity.LoadSqlRecordset(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                'Calcula o valor do Acrescimo
                Dim dictAcresContrato As New Dictionary(Of String, Double)
                ' Seeding each listed contract with 0 lets the += below read a value first. A row
                ' whose key is not in listaContratos would raise KeyNotFoundException, so the
                ' filter must select only listed contracts.
                For Each contrato In listaContratos
                    dictAcresContrato(contrato) = 0
                Next

                ' The progress counters restart here, so this loop logs its own tenths of rows
                ' independently of the first loop.
                contador = 0
                iterator = 1
                factor = 0

                While Not rst.EOF
                    Dim chave As String = String.Format("{0}_{1}", rst.Fields("Empresa_med").Value, rst.Fields("Contrato_med").Value)

                    ' The company is narrowed with CShort for the call below; a value outside the
                    ' Short range raises OverflowException.
                    Dim empresa As Integer = rst.Fields("Empresa_med").Value
                    Dim contrato As Integer = rst.Fields("Contrato_med").Value

                    Dim iContrato As New ItemContrato
                    With iContrato
                        .insumo = rst.Fields("Ins_Item").Value
                        .item = rst.Fields("ItensCont_Item").Value
                        .reajuste = rst.Fields("Reaj_itens").Value
                        .subTotal = rst.Fields("Valor").Value
                    End With

                    ' Each row's readjusted addition is valued at the current time (Now), with the
                    ' fixed trailing arguments True, "" and 0. The results are summed per
                    ' company_contract key.
                    Dim acrescimoAplicadoContrato As Double = RetornarValorAcrescimoContrato(iContrato, CShort(empresa), contrato, rst.Fields("Obra_cont").Value, Now, True, "", 0)

                    dictAcresContrato(chave) += acrescimoAplicadoContrato

                    contador += 1
                    ' This is the same tenth-of-rows rule as the first loop, counted against this
                    ' recordset's own RecordCount.
                    factor = rst.RecordCount / 10
                    If contador = iterator * factor Then
                        DispararLogEvento(String.Format("Calculando valores medidos do contrato: {0} Empresa: {1}", rst.Fields("Contrato_med").Value, rst.Fields("Empresa_med").Value), contador, rst.RecordCount)
                        iterator += 1
                    End If

                    rst.MoveNext()
                End While


                'Inclui o valor do Acrescimo Aditivo de Medicao (aplicado por exceção)
                RetornarValAcresMedicaoPorListaDeContratos(whereContratos.ToString(), 1)
                ' RetornarValAcresMedicaoPorListaDeContratos runs first with the same filter and
                ' the argument 1. Only after it does this loop read valorAcrescimoMedicao from
                ' _ContratosValoresMedidos, so the two steps must stay in this order.
                For Each contrato In listaContratos
                    Dim valorAcrescimoMedicao As Double = _ContratosValoresMedidos(contrato).valorAcrescimoMedicao
                    dictAcresContrato(contrato) += valorAcrescimoMedicao
                Next


                'Preenche a função de retorno da Medição c/ o valor Acrescimo/Desconto, inclusive 
                For Each contrato In listaContratos
                    ' The final value is the measured value, which already includes the Tipo_Acd =
                    ' 0 additions or valorAcrescimo, plus the readjustment and exception
                    ' additions. For example, 1000 measured + 50 additions + 30 readjustment + 20
                    ' exception gives 1100.
                    dictResults(contrato) = valoresMedidosPorContrato(contrato) + dictAcresContrato(contrato)
                Next

            End If ' BLNREAJUSTE

            ' Only the readjustment branch reaches this line; the other branch returned the copied
            ' values earlier.
            rst = Nothing

            Return dictResults

        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace; nothing is logged or wrapped.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' calcula o saldo reajustado p/ lista de contratos
    ''' </summary>
    Private Function CalcularSaldoReajustadoMultiplosContratos(blnReajuste As Boolean, whereContratos As StringBuilder, listaContratos As List(Of String)) As Dictionary(Of String, Double)

        ' Sums the remaining value of each contract item per company_contract key into the
        ' class-level valoresSaldoReajustadoPorContrato. When blnReajuste is set, each item's
        ' remaining value first goes through BuscarSaldoAdContrato.
        Dim entity As New Talledex.UAU.DAL.SqlClientEntity
        Dim rst As UAUADODB.Recordset
        Dim sql As String = ""
        Dim dictResults As New Dictionary(Of String, Double)

        Try

            contador = 0
            iterator = 1
            factor = 0

            ' CALCULO DO SALDO REAJUSTADO P/ LISTAS DE CONTRATOS
            sql = "SELECT Empresa_itens, Contrato_itens, Obra_cont, ItensContrato.Item_Itens, ISNULL(Reaj_itens,0) AS ReajItens, " +
                        "CAST(ABS(ROUND(Qtde_itens, CasaDecQtde_Cont) - ISNULL(Sum(CASE WHEN AcompExecContrato.Status_aec = 2 THEN       ROUND(Qtde_aec, CasaDecQtde_Cont) ELSE 0 END),0)) * " +
                        "                         ROUND(Preco_itens, CasaDecPreco_Cont) + SaldoMedicao_itens AS NUMERIC(18,2)) AS TOTAL " +
                        "FROM AcompExecContrato RIGHT JOIN ItensContrato ON " +
                        "(AcompExecContrato.Item_aec = ItensContrato.Item_Itens) AND " +
                        "(AcompExecContrato.Contrato_aec = ItensContrato.Contrato_itens) AND " +
                        "(AcompExecContrato.Empresa_aec = ItensContrato.Empresa_itens) " +
                        "INNER JOIN Contratos ON Empresa_cont = Empresa_itens AND Cod_cont = contrato_itens " +
                        String.Format(" WHERE ({0})", whereContratos.ToString()) +
                        " GROUP BY Empresa_itens, Contrato_itens, Obra_cont, ItensContrato.Item_Itens, ItensContrato.Reaj_itens, " +
                        " CasaDecQtde_Cont, CasaDecPreco_Cont, ItensContrato.Qtde_itens, ItensContrato.Preco_itens, ItensContrato.SaldoMedicao_itens "

            ' For each item the query takes the rounded contracted quantity minus the rounded
            ' quantity of execution rows with Status_aec = 2. It takes the absolute value,
            ' multiplies by the rounded price and adds SaldoMedicao_itens. For example, quantity
            ' 10, executed 4, price 12.50 and balance 3 give 6 × 12.50 + 3 = 78.00. The RIGHT JOIN
            ' keeps items that have no execution rows, and ISNULL turns their sum into 0.
            rst = entity.LoadSqlRecordset(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            Dim chave As String = ""
            While Not rst.EOF
                ' Several items of one contract produce several rows with the same key, so the
                ' amounts below are accumulated rather than assigned.
                chave = String.Format("{0}_{1}", rst.Fields("Empresa_itens").Value, rst.Fields("Contrato_itens").Value)

                If Not blnReajuste Then
                    ' This method never clears valoresSaldoReajustadoPorContrato, so these totals
                    ' add onto whatever values it already held before the call.
                    valoresSaldoReajustadoPorContrato(chave) += Dbl(rst.Fields("Total").Value)
                Else

                    ' The company is narrowed with CShort for BuscarSaldoAdContrato; a value
                    ' outside the Short range raises OverflowException.
                    Dim iEmp As Integer = rst.Fields("Empresa_itens").Value
                    Dim iCont As Integer = rst.Fields("Contrato_itens").Value
                    Dim obra As String = rst.Fields("Obra_cont").Value

                    Dim iContrato As New ItemContrato
                    With iContrato
                        .item = rst.Fields("item_itens").Value
                        .reajuste = rst.Fields("ReajItens").Value
                        .subTotal = rst.Fields("Total").Value
                    End With

                    ' The item's remaining value (subTotal) and its Reaj_itens code go to
                    ' BuscarSaldoAdContrato, valued at Now. Its returned amount is summed instead
                    ' of the raw Total.
                    valoresSaldoReajustadoPorContrato(chave) += BuscarSaldoAdContrato(iContrato, CShort(iEmp), iCont, obra, Now)

                End If

                contador += 1
                ' This is the same progress rule as the other loops: an event fires every tenth of
                ' RecordCount after the reset at the top of the method.
                factor = rst.RecordCount / 10
                If contador = iterator * factor Then
                    DispararLogEvento(String.Format("Calculando valores saldo reajustado do contrato: {0} Empresa: {1}", rst.Fields("Contrato_itens").Value, rst.Fields("Empresa_itens").Value), contador, rst.RecordCount)
                    iterator += 1
                End If

                rst.MoveNext()

            End While

            ' Listed keys must match the company_contract form built from the rows.
            For Each contrato In listaContratos
                dictResults(contrato) = valoresSaldoReajustadoPorContrato(contrato)
            Next

            rst = Nothing

            Return dictResults

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sums the paid amounts per company, site and contract into
    ''' valoresTotalContasPagasPorContrato, then copies out the listed keys.
    ''' </summary>
    Private Function CalcularTotalContasPagasMultiplosContratos(whereContratos As StringBuilder, listaContratos As List(Of String)) As Dictionary(Of String, Double)

        Dim entity As New Talledex.UAU.DAL.SqlClientEntity
        Dim rst As UAUADODB.Recordset
        Dim sql As String = ""
        Dim dictResults As New Dictionary(Of String, Double)

        Try
            contador = 0
            iterator = 1
            factor = 0

            'ContasPagas
            sql = " SELECT empresa_pag, obraproc_pag, Contrato_AdCont, ISNULL(SUM(VLPgtoCont),0) AS VLPgtoCont " +
                  " FROM   ( " +
                  " " +
                  " SELECT cp.Empresa_pag,        " +
                  " cp.ObraProc_Pag,         " +
                  " ac.Contrato_AdCont,         " +
                  " ROUND(SUM((AC.Valor_AdCont / 100) * cp.ValorProc_Pag),2) AS VLPgtoCont    " +
                  " FROM ContasPagas  AS cp" +
                  " INNER JOIN AdiantamentoContrato AS ac" +
                  " ON cp.Empresa_pag = ac.Empresa_AdCont " +
                  " AND cp.ObraProc_Pag = ac.Obra_AdCont" +
                  " AND cp.NumProc_Pag = ac.NumProc_AdCont" +
                  " GROUP BY cp.Empresa_pag, " +
                  " cp.ObraProc_Pag, " +
                  " ac.Contrato_AdCont" +
                  " UNION ALL" +
                  " SELECT cp.Empresa_pag, " +
                  " cp.ObraProc_Pag, " +
                  " vdp.Contrato_dproc, " +
                  " SUM(cp.ValorProc_Pag) AS VLPgtoCont  " +
                  " FROM ContasPagas  AS cp" +
                  " INNER JOIN vwDadosProc  AS vdp" +
                  " ON cp.Empresa_pag = vdp.Empresa_dproc" +
                  " AND cp.ObraProc_Pag = vdp.Obra_dproc" +
                  " AND cp.NumProc_Pag = vdp.NumProc_dproc" +
                  " WHERE ISNULL(vdp.Contrato_dproc, 0) > 0 AND ISNULL(vdp.CodMed_dproc, 0) > 0" +
                  " GROUP BY cp.Empresa_pag, " +
                  " cp.ObraProc_Pag, " +
                  " vdp.Contrato_dproc " +
                  " ) As Processo " +
                   String.Format(" WHERE ({0})", whereContratos.ToString()) +
                  " GROUP BY empresa_pag, obraproc_pag, Contrato_AdCont"


            ' The paid amounts come from two branches joined by UNION ALL. Advance payments
            ' contribute the percentage Valor_AdCont of each paid amount; for example, 30 on 1000
            ' gives 300.00. Payments whose process carries both a contract and a measurement
            ' number above 0 contribute in full. The outer query takes the first branch's column
            ' names, so the second branch's contract appears as Contrato_AdCont. The filter must
            ' therefore use empresa_pag, obraproc_pag and Contrato_AdCont.
            rst = entity.LoadSqlRecordset(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            Dim chave As String = ""
            While Not rst.EOF

                ' This key has three parts (company_site_contract), unlike the two-part keys in
                ' the measurement methods, so listaContratos entries must include the site.
                chave = String.Format("{0}_{1}_{2}", rst.Fields("Empresa_pag").Value, rst.Fields("ObraProc_pag").Value, rst.Fields("Contrato_AdCont").Value)
                ' Plain assignment is enough here because the outer GROUP BY yields one row per
                ' key.
                valoresTotalContasPagasPorContrato(chave) = Dbl(rst.Fields("VLPgtoCont").Value)

                contador += 1
                factor = rst.RecordCount / 10
                If contador = iterator * factor Then
                    DispararLogEvento(String.Format("Calculando valores em contas pagas do contrato: {0} Empresa: {1} Obra: {2}", rst.Fields("Contrato_AdCont").Value, rst.Fields("Empresa_pag").Value, rst.Fields("ObraProc_pag").Value), contador, rst.RecordCount)
                    iterator += 1
                End If

                rst.MoveNext()

            End While

            For Each contrato In listaContratos
                dictResults(contrato) = valoresTotalContasPagasPorContrato(contrato)
            Next


            rst = Nothing

            Return dictResults

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sums the amounts still payable per company, site and contract into
    ''' valoresTotalContasAPagarPorContrato, then copies out the listed keys.
    ''' </summary>
    Private Function CalcularTotalContasAPagarMultiplosContratos(whereContratos As StringBuilder, listaContratos As List(Of String)) As Dictionary(Of String, Double)

        Dim entity As New Talledex.UAU.DAL.SqlClientEntity
        Dim rst As UAUADODB.Recordset
        Dim sql As String = ""
        Dim dictResults As New Dictionary(Of String, Double)

        Try
            contador = 0
            iterator = 1
            factor = 0

            ' ParcelasProc
            sql = "SELECT Empresa_proc, Obra_proc, Contrato_AdCont, ISNULL(SUM(VLPgtoCont),0) As VLPgtoCont " +
                        " FROM   (  " +
                        "          SELECT pp.Empresa_proc,  " +
                        "                 pp.Obra_Proc,  " +
                        "                 ac.Contrato_AdCont, " +
                        "                 ROUND(SUM((AC.Valor_AdCont / 100) * (ValorParc_Proc + AcrescParc_Proc - descParc_Proc)),2) As VLPgtoCont  " +
                        "          FROM   Parc_Proc  As pp  " +
                        "                 INNER JOIN AdiantamentoContrato As ac  " +
                        "                      On  pp.Empresa_proc = ac.Empresa_AdCont " +
                        "                     And pp.Obra_Proc = ac.Obra_AdCont  " +
                        "                      And pp.Num_Proc = ac.NumProc_AdCont  " +
                        "          WHERE  pp.StatusParc_proc In (0, 1, 3)   " +
                        "          GROUP BY  " +
                        "                 pp.Empresa_proc, " +
                        "                 pp.Obra_Proc,  " +
                        "                 ac.Contrato_AdCont  " +
                        "          UNION ALL  " +
                        "          SELECT pp.Empresa_proc, " +
                        "                 pp.Obra_Proc,  " +
                        "                 vdp.Contrato_dproc,  " +
                        "                 SUM(ValorParc_Proc + AcrescParc_Proc - descParc_Proc) As VLPgtoCont  " +
                        "          FROM   Parc_Proc               As pp  " +
                        "                 INNER JOIN vwDadosProc  As vdp  " +
                        "                      On  pp.Empresa_proc = vdp.Empresa_dproc  " +
                        "                      And pp.Obra_Proc = vdp.Obra_dproc  " +
                        "                      And pp.Num_Proc = vdp.NumProc_dproc  " +
                        "          WHERE  pp.StatusParc_proc In (0, 1, 3)  " +
                        "                                   AND  ISNULL(vdp.Contrato_dproc, 0) > 0 And ISNULL(vdp.CodMed_dproc, 0) > 0  " +
                        "          GROUP BY  " +
                        "                 pp.Empresa_proc, " +
                        "                 pp.Obra_Proc, " +
                        "                 vdp.Contrato_dproc  " +
                        "      ) As Processo " +
                         String.Format(" WHERE ({0})", whereContratos.ToString()) +
                        " GROUP BY Empresa_proc, Obra_proc, Contrato_AdCont"

            ' Only installments with StatusParc_proc 0, 1 or 3 count, each valued as amount +
            ' addition − discount. For example, 1000 + 50 − 20 = 1030; under a 30 advance share
            ' this gives 309.00. As with the paid totals, the contract column is exposed as
            ' Contrato_AdCont, which the filter must use.
            rst = entity.LoadSqlRecordset(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            Dim chave As String = ""
            While Not rst.EOF

                ' This uses the same three-part company_site_contract key as the paid totals, so
                ' the same listaContratos entries fit both methods.
                chave = String.Format("{0}_{1}_{2}", rst.Fields("Empresa_proc").Value, rst.Fields("Obra_Proc").Value, rst.Fields("Contrato_AdCont").Value)
                valoresTotalContasAPagarPorContrato(chave) = Dbl(rst.Fields("VLPgtoCont").Value)

                contador += 1
                factor = rst.RecordCount / 10
                If contador = iterator * factor Then
                    DispararLogEvento(String.Format("Calculando valores em contas a pagar do contrato: {0} Empresa: {1} Obra: {2}", rst.Fields("Contrato_AdCont").Value, rst.Fields("Empresa_proc").Value, rst.Fields("Obra_Proc").Value), contador, rst.RecordCount)
                    iterator += 1
                End If

                rst.MoveNext()

            End While

            ' Each listed key is read from the shared dictionary, which keeps values across calls
            ' because this method does not clear it.
            For Each contrato In listaContratos
                dictResults(contrato) = valoresTotalContasAPagarPorContrato(contrato)
            Next

            rst = Nothing

            Return dictResults

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Builds the item query through RetornarSQLConsultaItemMedicaoContrato for one company, site
    ''' and contract, and returns the loaded recordset to the caller to read.
    ''' </summary>
    Public Function ConsultarItemMedicaoContrato(empresaAtual As Short, obra As String, contrato As Integer) As UAUADODB.Recordset

        Dim entity As New Talledex.UAU.DAL.SqlClientEntity
        Dim sql As String = String.Empty

        Try
            sql = RetornarSQLConsultaItemMedicaoContrato(empresaAtual, obra, contrato)

            Return entity.LoadSqlRecordset(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
