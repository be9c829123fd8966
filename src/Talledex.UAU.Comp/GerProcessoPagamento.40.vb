' Builds and runs SQL for payment processes and the contract lines linked to them. It also splits
' a tax retention across installments, nudges SI item prices until they match their process item
' totals, sums the discounts that enter the calculation for a process or a measurement, and checks
' the inputs of a reembolso import. Queries are interpolated strings in which every text argument
' has its single quotes doubled, and they run through repository objects or SqlClientEntity. Both
' retention splits take each installment's share from CalcularDescontoRetencaoImpostoDaParcela and
' then give the rounding remainder to the last installment.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerProcessoPagamento
    ''' <summary>
    ''' Returns a query over ContratoPl rows for one company, obra and contract, and keeps only rows
    ''' where no approved SI value is linked and the approved value net of advances is not zero. Its
    ''' columns give the eight key values and the net value that
    ''' MontarUpdateParaAjustarValorAprovadoContratoSemSiGerada takes.
    ''' </summary>
    Public Function MontarConsultaParaAjustarValorAprovadoContratoSemSiGerada(empresa As Short, obra As String, contrato As Integer) As String
        Try

            ' Each OUTER APPLY yields one row even when nothing matches, and SUM over no rows is
            ' NULL, hence the ISNULLs. The UNION counts processes found in either Dados_Proc or
            ' ContasPagas. Example: ValorAprov 1000 with advances 200 returns 800 and 200, but
            ' only if the SI sum is 0 or NULL. ValorAprov 200 with advances 200 gives ABS(0) and
            ' the row is dropped.
            Return $" SELECT VincContrato.Empresa_ContPl,
	                               VincContrato.CodCont_ContPl,
	                               VincContrato.Obra_ContPl,
	                               VincContrato.Contrato_ContPl,
	                               VincContrato.Produto_ContPl,
	                               VincContrato.Item_ContPl,
	                               VincContrato.Serv_ContPl,
	                               VincContrato.Ins_ContPl,
	                               VincContrato.ValorVinc_ContPl,
	                               (VincContrato.ValorAprov_ContPl - ISNULL(adiantamento.Valor, 0)) AS ValorAprov_ContPl,
                                   ISNULL(adiantamento.Valor, 0) AS ValorAdiantamento
                            FROM   ContratoPl                     AS VincContrato
                                   OUTER APPLY (
                                SELECT SUM(ItemProcSI.Qtde_itsi * ItemProcSI.Preco_itsi) AS ValorSiAprovado
                                FROM   (
                                           SELECT Empresa_proc,
                                                  Obra_Proc,
                                                  Num_Proc,
                                                  Contrato_Proc
                                           FROM   Dados_Proc
                                           WHERE  Empresa_proc         = VincContrato.Empresa_ContPl
                                                  AND Obra_Proc        = VincContrato.Obra_ContPl
                                           UNION
                                           SELECT Empresa_pag,
                                                  ObraProc_Pag,
                                                  NumProc_Pag,
                                                  Contrato_Pag
                                           FROM   ContasPagas
                                           WHERE  Empresa_pag          = VincContrato.Empresa_ContPl
                                                  AND ObraProc_Pag     = VincContrato.Obra_ContPl
                                       ) AS DadosProc
                                       INNER JOIN ItemProcSI
                                            ON  DadosProc.Empresa_proc = ItemProcSI.Empresa_itsi
                                            AND DadosProc.Obra_Proc = ItemProcSI.Obra_itsi
                                            AND DadosProc.Num_Proc = ItemProcSI.NumProc_itsi
                                WHERE  DadosProc.Empresa_proc = VincContrato.Empresa_ContPl
                                       AND DadosProc.Obra_Proc = VincContrato.Obra_ContPl
                                       AND DadosProc.Contrato_Proc = VincContrato.CodCont_ContPl
                                       AND Item_itsi = VincContrato.Item_ContPl
                                       AND Prod_itsi = VincContrato.Produto_ContPl
                                       AND Contrato_itsi = VincContrato.Contrato_ContPl
                                       AND Comp_itsi = VincContrato.Serv_ContPl
                                       AND InsumoPL_itsi = VincContrato.Ins_ContPl
                            )                                     AS SiAprovada
                            OUTER APPLY(
                                SELECT SUM(ISNULL(Adiant.Preco_AdSi, 0))  AS Valor
                                FROM   AdContSi                AS Adiant
                                WHERE  Adiant.Empresa_AdSi = VincContrato.Empresa_ContPl
                                       AND Adiant.Obra_AdSi = VincContrato.Obra_ContPl
                                       AND Adiant.Item_AdSi = VincContrato.Item_ContPl
                                       AND Adiant.Prod_AdSi = VincContrato.Produto_ContPl
                                       AND Adiant.Contrato_AdSi = VincContrato.Contrato_ContPl
                                       AND Adiant.Comp_AdSi = VincContrato.Serv_ContPl
                                       AND Adiant.InsumoPL_AdSi = VincContrato.Ins_ContPl
                                       AND Adiant.NumContrato_AdSi = VincContrato.CodCont_ContPl
                            )                                     AS Adiantamento
                            WHERE  VincContrato.Empresa_ContPl = {empresa}
                                   AND VincContrato.Obra_ContPl = '{Replace(obra, "'", "''")}'
                                   AND VincContrato.CodCont_ContPl = {contrato}
                                   AND ISNULL(SiAprovada.ValorSiAprovado, 0) = 0
                                   AND ABS((ValorAprov_ContPl - ISNULL(adiantamento.Valor, 0))) > 0
                                   /*AND (ValorAprov_ContPl - ISNULL(adiantamento.Valor, 0)) <= 0.05*/ "
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets ValorAprov_ContPl on the single ContratoPl row matched by all eight key columns. Str
    ''' always writes the number with a period as decimal separator, whatever the current culture,
    ''' so the literal is valid in SQL.
    ''' </summary>
    Public Function MontarUpdateParaAjustarValorAprovadoContratoSemSiGerada(
        empresa As Short, codContrato As Integer, obra As String, insumo As String, servico As String, item As String, produto As Integer, contratoPL As Integer, valorAd As Double) As String
        Try
            Return $"UPDATE ContratoPl SET ValorAprov_ContPl = {Str(valorAd)}
                                       WHERE Empresa_ContPl = {empresa}
                                       AND CodCont_ContPl = {codContrato}
                                       AND Obra_ContPl = '{Replace(obra, "'", "''")}'
                                       AND Ins_ContPl = '{Replace(insumo, "'", "''")}'
                                       AND Serv_ContPl = '{Replace(servico, "'", "''")}'
                                       AND Item_ContPl = '{Replace(item, "'", "''")}'
                                       AND Produto_ContPl = {produto}
                                       AND Contrato_ContPl = {contratoPL}"
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Gives this installment's proportional share of the retention, rounded to two decimals by
    ''' MetodosGerais.ArredN. Example: installment 300 of a 1000 total with retention 50 gives
    ''' 300/1000*50 = 15.00. A zero or negative total returns 0 and so avoids dividing by zero.
    ''' </summary>
    Public Function CalcularDescontoRetencaoImpostoDaParcela(ValorParcela As Double, ValorTotalParcela As Double, ValorRetencao As Double) As Double
        Try
            If ValorTotalParcela > 0 Then
                CalcularDescontoRetencaoImpostoDaParcela = MetodosGerais.ArredN(ValorParcela / ValorTotalParcela * ValorRetencao, 2)
            Else
                CalcularDescontoRetencaoImpostoDaParcela = 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Changes the flag only when GerPermissoes grants this user Alteracao on OBAPROPDATAPGTO for
    ''' the company and obra. Without that permission it returns silently and raises no error.
    ''' </summary>
    Public Sub AtualizarApropDataPagamentoProcesso(usuario As String, empresa As Short, obra As String, numProcesso As Integer, valor As Byte)
        Dim validadorPermissao As New Seguranca.ValidadePermissao
        Dim ger As New GerPermissoes
        Try
            If ger.UsuarioPossuiPermissao(usuario, empresa, obra, "OBAPROPDATAPGTO", EnumPermissaoUAU.Alteracao).TemPermissao Then
                Me.AtualizarApropDataPagamentoProcesso(empresa, obra, numProcesso, valor)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Array form of the first GerarListaImpostosRetencaoParcelado overload. Each element is
    ''' "value|installment number".
    ''' </summary>
    Public Function RetornarValorRetencaoParcelado(codEmpresa As Integer, codObra As String, NumProcPrinc As Integer, valorRetencao As Double, tipoPagamento As Integer) As String()

        Try
            Return GerarListaImpostosRetencaoParcelado(codEmpresa, codObra, NumProcPrinc, valorRetencao, tipoPagamento).ToArray
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the lowest installment number in Notfisc_Proc that is linked to the given invoice
    ''' number. MIN over no rows is NULL, so ISNULL makes the query yield 0 in that case. The
    ''' RowCount check only covers an empty load.
    ''' </summary>
    Public Function RetornarMenorParcelaVincNotaFiscal(codEmpresa As Integer, codObra As String, numProcPrinc As Integer, notaFiscal As Integer) As Integer
        Dim strCmd As New StringBuilder
        Dim notFiscProc As New Notfisc_Proc
        Try
            strCmd.AppendLine($" SELECT ISNULL(MIN(NumParc_Proc), 0) MenorParcelaVincNF
                            FROM Notfisc_Proc 
                            WHERE Empresa_proc = {codEmpresa}
                              AND Obra_Proc = '{Replace(codObra, "'", "''")}'
                              AND Num_Proc = {numProcPrinc}
                              AND NumNfe_Proc = {notaFiscal} 
                           ")

            notFiscProc.loadDefaultView(strCmd.ToString)

            If notFiscProc.RowCount > 0 Then
                Return notFiscProc.DefaultView.Fields("MenorParcelaVincNF").Value
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes ApropDataPgto_procpar on the process row in DadosProcParam and does no permission
    ''' check of its own. The public overload adds that check.
    ''' </summary>
    Private Sub AtualizarApropDataPagamentoProcesso(empresa As Short, obra As String, numProcesso As Integer, valor As Byte)
        Dim dadosProcPar As New DadosProcParam
        Try
            dadosProcPar.ExecuteSql($" UPDATE DadosProcParam SET ApropDataPgto_procpar = {valor} WHERE Empresa_procpar = {empresa} AND Obra_procpar = '{Replace(obra, "'", "''")}' AND NumProc_procpar = {numProcesso} ", Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Reads the process installments from the database and returns one "value|installment" string
    ''' per entry. Double values are formatted with the current culture, so the decimal separator
    ''' follows that culture.
    ''' </summary>
    Public Function GerarListaImpostosRetencaoParcelado(codEmpresa As Integer, codObra As String, NumProcPrinc As Integer, valorRetencao As Double, tipoPagamento As Integer) As List(Of String)
        Dim ProcPagamento As New GerProcessoPagamento
        Dim rsParcProc As New Parc_Proc
        Dim valorRetencaoParcela, valorTotalProcesso, valorTotalJaParcelado As Double
        Dim listaRetencao As New List(Of String)
        Try

            ', tipoPagamento = 3 percentual 
            rsParcProc = ProcPagamento.ConsultarParcProc(codEmpresa, codObra, NumProcPrinc, True)

            If tipoPagamento = 3 Then

                ' The process total is the denominator of every installment's share.
                valorTotalProcesso = ProcPagamento.ConsultarValorTotalProcesso(codEmpresa, codObra, NumProcPrinc, 0, -1, -1, -1, True)

                valorTotalJaParcelado = 0
                If rsParcProc.RowCount > 0 Then
                    ' The field properties read the current row, so the cursor has to advance at
                    ' the end of each pass.
                    For i = 1 To rsParcProc.RowCount

                        valorRetencaoParcela = CalcularDescontoRetencaoImpostoDaParcela(rsParcProc.ValorParc_Proc, valorTotalProcesso, valorRetencao)

                        ' The last installment takes the retention minus the rounded sum given so
                        ' far, so the entries add up exactly to valorRetencao. Example: retention
                        ' 100 and three installments of 100 in a 300 total give 33.33 and 33.33,
                        ' then 100 - 66.66 = 33.34.
                        If i = rsParcProc.RowCount Then
                            valorRetencaoParcela = MetodosGerais.ArredN(valorRetencao - MetodosGerais.ArredN(valorTotalJaParcelado, 2), 2)
                        End If

                        valorTotalJaParcelado += valorRetencaoParcela

                        listaRetencao.Add(String.Format("{0}|{1}", valorRetencaoParcela, rsParcProc.NumParc_Proc))

                        rsParcProc.DefaultView.MoveNext()
                    Next
                End If
            Else
                ' For payment types other than 3, the whole retention goes to one entry: the
                ' installment number at the current row, or 0 when the process has no
                ' installments.
                If rsParcProc.RowCount > 0 Then
                    listaRetencao.Add(String.Format("{0}|{1}", valorRetencao, rsParcProc.NumParc_Proc))
                Else
                    listaRetencao.Add(String.Format("{0}|{1}", valorRetencao, 0))
                End If
            End If

            GerarListaImpostosRetencaoParcelado = listaRetencao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For each process input whose SI items (sum of Qtde*Preco) differ from Itens_Proc's
    ''' Total_Item, it moves SI unit prices by 0.01 at a time, one row after another. Each step
    ''' counts 0.01 against the difference until the difference reaches zero.
    ''' </summary>
    Public Sub AjustarDiferencaDosItensDosProcessosESeusVinculos(codEmpresa As Short, codObra As String,
                                                                 numProcesso As Integer)
        Dim strCmd As String
        Dim rsItemProcSI As New ItemProcSI
        Dim socSI As New GerSiAprovada
        Dim rsItemProcSIAUX As ItemProcSI = Nothing
        Try

            ' GROUP BY with HAVING returns only inputs whose SI total and item total differ. It
            ' reads with NOLOCK.
            strCmd = $" SELECT Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, SUM(Qtde_itsi * Preco_itsi) AS TotalSI, Total_Item
                        FROM ItemProcSI WITH(NOLOCK)
                       INNER JOIN Itens_Proc WITH(NOLOCK)
                          ON Empresa_itsi    = Empresa_item
                         AND Obra_itsi       = ObraProc_Item
                         AND NumProc_itsi    = NumProc_Item
                         AND InsumoProc_itsi = CodInsProc_Item
                       WHERE Empresa_itsi    = {codEmpresa}
                         AND Obra_itsi       = '{Replace(codObra, "'", "''")}'
                         AND NumProc_itsi    = {numProcesso}
                       GROUP BY Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, Total_Item
                      HAVING COALESCE(SUM(Qtde_itsi * Preco_itsi),0) <> Total_item"

            rsItemProcSI.loadDefaultView(strCmd)

            With rsItemProcSI
                ' The auxiliary SI set is loaded only when there is at least one mismatched input,
                ' with an empty input argument. Each input is then selected through
                ' DefaultView.Filter.
                If Not .UAURecordset.EOF Then
                    rsItemProcSIAUX = socSI.ConsultarItemProcSI(codEmpresa, codObra, numProcesso, "")
                End If

                Do While Not .UAURecordset.EOF

                    rsItemProcSIAUX.DefaultView.Filter = "InsumoProc_itsi = '" & .DefaultView.Fields("InsumoProc_itsi").Value & "'"

                    ' Example: TotalSI 100.03 and Total_Item 100.00 give a difference of 0.03 and
                    ' sinal 0, so three price steps each lower a price by 0.01. A negative
                    ' difference sets sinal 1 and raises prices instead.
                    Dim diferenca As Decimal = CDec(.DefaultView.Fields("TotalSI").Value) - CDec(.DefaultView.Fields("Total_Item").Value)
                    Dim sinal As Byte = If(diferenca > 0, 0, 1)

                    diferenca = Math.Abs(diferenca)

                    ' When the filtered rows run out before the difference is used up, the set is
                    ' reloaded for this input and the pass starts again from its first row.
                    ' Example: 0.05 over two SI rows steps row1, row2, reload, row1, row2, reload,
                    ' row1.
                    Do While diferenca > 0

                        Do While Not rsItemProcSIAUX.DefaultView.EOF

                            With rsItemProcSIAUX
                                Dim infoItemProcSI As ItemProcSIInfo = .GetInfoData

                                If sinal = 0 Then
                                    ' Both the recordset field and the info object get the new
                                    ' price. The info object is the one passed to
                                    ' AtualizarItemProcSI, together with G1G2_ins from the current
                                    ' row.
                                    .Preco_itsi = CDec(infoItemProcSI.Preco_itsi) - 0.01
                                    infoItemProcSI.Preco_itsi = CDec(infoItemProcSI.Preco_itsi) - 0.01
                                Else
                                    .Preco_itsi = CDec(infoItemProcSI.Preco_itsi) + 0.01
                                    infoItemProcSI.Preco_itsi = CDec(infoItemProcSI.Preco_itsi) + 0.01
                                End If

                                socSI.AtualizarItemProcSI(infoItemProcSI, .DefaultView.Fields("G1G2_ins").Value)

                                infoItemProcSI = Nothing

                                diferenca -= 0.01

                                ' Stops as soon as the difference is consumed, leaving the cursor
                                ' on the last row changed.
                                If diferenca <= 0 Then Exit Do

                                .DefaultView.MoveNext()
                            End With

                        Loop

                        If rsItemProcSIAUX.DefaultView.RecordCount > 0 Then
                            rsItemProcSIAUX = socSI.ConsultarItemProcSI(codEmpresa, codObra, numProcesso, .DefaultView.Fields("InsumoProc_itsi").Value)
                        End If

                    Loop

                    If rsItemProcSIAUX.DefaultView.RecordCount > 0 Then
                        rsItemProcSIAUX = socSI.ConsultarItemProcSI(codEmpresa, codObra, numProcesso, "")
                    End If

                    .MoveNext()
                Loop
            End With


        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Works from in-memory objects rather than the database. The retention is the first
    ''' installment value of desconto, so desconto.ListaParcProc must not be empty. The split runs
    ''' only when desconto has tax codes, the first process item is FaturamentoDireto and the first
    ''' tax code is ParcelasPercentual. Otherwise the list holds the whole retention as its only
    ''' entry. Entries are bare values without the installment number, and each Double is turned
    ''' into a String on Add.
    ''' </summary>
    Public Function GerarListaImpostosRetencaoParcelado(processo As ProcessoPagamento, desconto As ProcessoPagamento) As List(Of String)
        Dim rsParcProc As New Parc_Proc
        Dim valorRetencaoParcela, valorTotalProcesso, valorTotalJaParcelado As Double
        Dim listaRetencao As New List(Of String)
        Try
            Dim valorRetencao As Double = desconto.ListaParcProc(0).ValorParc_Proc

            ' The inner And evaluates both operands. Once tax codes exist, ListaItensProcesso must
            ' therefore have at least one element.
            If desconto.listaCodigoImposto.Count > 0 AndAlso
                (processo.ListaItensProcesso(0).tipoItem = EnumItem.FaturamentoDireto And
                desconto.listaCodigoImposto(0).TipoPgto_Cimp = EnumImposto.ParcelasPercentual) Then

                ' Only positive item totals form the denominator.
                valorTotalProcesso = processo.ListaItensProcesso.FindAll(Function(x) x.TotalItem > 0).Sum(Function(y) y.TotalItem)

                For i = 0 To processo.ListaParcProc.Count - 1

                    ' Each installment is wrapped in a fresh Parc_Proc so that ValorParc_Proc can
                    ' be read through the recordset properties.
                    rsParcProc = New Parc_Proc
                    rsParcProc.AddNew(processo.ListaParcProc(i))

                    If rsParcProc.RowCount > 0 Then

                        For line = 0 To rsParcProc.RowCount - 1

                            valorRetencaoParcela = CalcularDescontoRetencaoImpostoDaParcela(rsParcProc.ValorParc_Proc,
                                                                                            valorTotalProcesso, valorRetencao)

                            ' The remainder goes to the last installment of the list, as in the
                            ' other overload. This keeps the sum of the entries equal to
                            ' valorRetencao.
                            If i = processo.ListaParcProc.Count - 1 Then
                                valorRetencaoParcela = MetodosGerais.ArredN(valorRetencao - MetodosGerais.ArredN(valorTotalJaParcelado, 2), 2)
                            End If

                            valorTotalJaParcelado += valorRetencaoParcela
                            listaRetencao.Add(valorRetencaoParcela)

                            rsParcProc.DefaultView.MoveNext()
                        Next
                    End If
                Next

                Return listaRetencao
            Else
                listaRetencao.Add(valorRetencao)
                Return listaRetencao
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums Valor_acd of the process's AcrescDesc_Proc rows with Tipo_acd 1, ModoOrigem_acd 0 or 2,
    ''' and CalcDesc_acd 1. It returns 0 when no row matches. AtualizarTipoCalculoDescontoProc sets
    ''' CalcDesc_acd and so decides which rows count here.
    ''' </summary>
    Public Function ConsultarValorTotalDescNormaisEFaturamentoDireto(empresa As Integer, obra As String, numProcesso As Integer) As Double
        Dim strCmd As New StringBuilder
        Dim dadosProcParam As New DadosProcParam

        Try
            strCmd.AppendLine($"SELECT ISNULL(SUM (Valor_acd), 0) AS valorDescontos
                             FROM acrescDesc_Proc
                             LEFT JOIN DadosProcParam
                                ON DadosProcParam.Empresa_ProcPar = AcrescDesc_Proc.Empresa_acd
                                AND DadosProcParam.Obra_ProcPar = AcrescDesc_Proc.ObraFilho_Acd
                                AND DadosProcParam.NumProc_ProcPar = AcrescDesc_Proc.NumProcFilho_Acd
                             WHERE empresa_acd = {empresa}
                                AND Obra_acd = '{Replace(obra, "'", "''")}'
                                AND NumProc_acd = {numProcesso}
                                AND Tipo_acd = 1
                                AND (ModoOrigem_acd = 0 OR ModoOrigem_acd = 2)
                                AND CalcDesc_acd = 1
                             ")

            dadosProcParam.loadDefaultView(strCmd.ToString)

            Return dadosProcParam.DefaultView.Fields("valorDescontos").Value
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Measurement overload: adds the advances linked to the measurement whose AdiantamentoContrato
    ''' has CalcDesc_AdCont 1 to the DescMedicao discounts with CalcDesc_DescM 1 and a type other
    ''' than 2 (a NULL type counts as 0). UNION ALL keeps both subtotals even when they are equal.
    ''' With UNION, 50 and 50 would collapse into a single 50. Each subtotal is wrapped in ISNULL,
    ''' so the outer SUM is never NULL.
    ''' </summary>
    Public Function ConsultarValorTotalDescNormaisEFaturamentoDireto(empresa As Integer, contrato As Integer, medicao As Integer) As Double
        Dim strCmd As New StringBuilder
        Dim rsVincAdiantMedicao As New Repositorio.VincAdiantMedicao

        Try
            strCmd.AppendLine($"
                SELECT SUM(ValorDesconto) AS valorDescontos
                FROM (
                SELECT ISNULL (SUM(Valor_AdMed),0) AS ValorDesconto
                FROM VincAdiantMedicao                             
                INNER JOIN AdiantamentoContrato 
                    ON VincAdiantMedicao.Empresa_AdMed = AdiantamentoContrato.Empresa_AdCont
                        AND VincAdiantMedicao.Contrato_AdMed = AdiantamentoContrato.Contrato_AdCont
                        AND VincAdiantMedicao.NumAdiant_AdMed = AdiantamentoContrato.Num_AdCont
                WHERE Empresa_AdMed =  {empresa}
                    AND Contrato_AdMed = {contrato}
                    AND CodMed_AdMed =  {medicao}
                    AND CalcDesc_AdCont = 1
                UNION ALL  
                SELECT  ISNULL(SUM(Valor_DescM), 0) AS ValorDesconto      
                FROM DescMedicao 
                WHERE Empresa_DescM = {empresa}
                    AND Contrato_DescM = {contrato}
                    AND CodMed_DescM = {medicao}
                    AND CalcDesc_DescM = 1
                    AND ISNULL(Tipo_DescM, 0) <> 2
                )TabDescontos ")

            rsVincAdiantMedicao.loadDefaultView(strCmd.ToString)

            Return rsVincAdiantMedicao.DefaultView.Fields("valorDescontos").Value
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns only the DescMedicao part of the measurement overload's total, under the same
    ''' CalcDesc and type filters, converted with MetodosGerais.Dbl.
    ''' </summary>
    Public Function ConsultarValorTotalDescNormalMedicao(empresa As Integer, contrato As Integer, medicao As Integer) As Double
        Dim strCmd As New StringBuilder
        Dim sql As New SqlClientEntity
        Dim rsSql As New UAUADODB.rsClient
        Try


            strCmd.AppendLine($"
                SELECT  ISNULL(SUM(Valor_DescM), 0) AS ValorDesconto      
                FROM DescMedicao 
                WHERE Empresa_DescM = {empresa}
                    AND Contrato_DescM = {contrato}
                    AND CodMed_DescM = {medicao}
                    AND CalcDesc_DescM = 1
                    AND ISNULL(Tipo_DescM, 0) <> 2 ")

            Return MetodosGerais.Dbl(sql.LoadSqlRecordset(strCmd.ToString, , UAUADODB.CommandTypeEnum.adCmdText).Fields("valorDesconto").Value)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets CalcDesc_acd on one AcrescDesc_Proc row identified by process, installment, number and
    ''' type.
    ''' </summary>
    Public Sub AtualizarTipoCalculoDescontoProc(empresa As Integer, obra As String, numProcesso As Integer, tipoCalculo As Integer, numParcela As Integer, numDesc As Integer, tipo As Integer)
        Dim strCmd As New StringBuilder
        Dim sql As New SqlClientEntity
        Try
            strCmd.AppendLine($"UPDATE AcrescDesc_Proc
                             SET CalcDesc_acd = {tipoCalculo}
                             WHERE empresa_acd = {empresa}
                                AND Obra_acd = '{Replace(obra, "'", "''")}'
                                AND NumProc_acd = {numProcesso}
                                AND NumParc_acd = {numParcela}
                                AND Numero_acd = {numDesc}
                                AND Tipo_acd = {tipo}
                             ")
            sql.ExecuteSql(strCmd.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Gathers every failed check into one text, each message ending in vbCrLf, instead of stopping
    ''' at the first failure. An empty string means all checks passed. rsParc only serves to run the
    ''' insumo query.
    ''' </summary>
    Public Function ValidarImportacaoReembolso(codEmpresa As Integer, codObra As String, codInsumo As String) As String
        Dim strErr As String
        Dim strCmd As String
        Dim rs As New UAUADODB.rsClient
        Dim gerObras As New GerObras
        Dim gerEmpresas As New GerEmpresas
        Dim gerPessoas As New GerPessoas
        Dim rsParc As New Repositorio.Parc_Proc

        Try
            '--- Validando Empresa e Obra -------------------------------------------------------------
            With rsParc
                strErr = ""

                If gerEmpresas.ConsultarEmpresaChave(codEmpresa).DefaultView.EOF Then
                    strErr = strErr & "Empresa: " & codEmpresa & "  não cadastrada." & vbCrLf
                End If

                If gerObras.ConsultarObraChave(codEmpresa, codObra).DefaultView.EOF Then
                    strErr = strErr & "Obra: " & codObra & " não vinculada a empresa: " & codEmpresa & "." & vbCrLf
                End If
                '-- O reembolso necessita ter o vínculo com Pessoa para encontrar a administradora
                If gerPessoas.BuscarPessoaResponsavelObra(codEmpresa, codObra) = 0 Then
                    strErr = strErr & "Obra: " & codObra & " não possui responsável vinculado." & vbCrLf
                End If
                '--- Validando Insumo --------------------------------------------------------------------------------------
                If codInsumo <> "" Then
                    strCmd = "SELECT Cod_ins " &
                                "FROM InsumosGeral " &
                                "WHERE UPPER(Cod_ins) = '" & Replace(UCase(codInsumo), "'", "''") & "' " &
                                "AND atInat_ins = 0 "
                    If .LoadSqlRecordset(strCmd, , UAUADODB.CommandTypeEnum.adCmdText).EOF Then
                        strErr = strErr & "Insumo: " & codInsumo & " não cadastrado ou inativo." & vbCrLf
                    End If
                End If
            End With

            Return strErr
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
