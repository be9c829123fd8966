' Edits the installments of an employee loan and keeps the loan totals consistent with the payroll
' movement rows (MovFunc) that carry those installments. AlterarParcelasEmprestimoFunc is the
' entry point: inside the thread's transaction it moves an installment to another month and/or
' changes its value. For consigned loans it then recomputes the charged total; for other loans it
' spreads the difference over the later unpaid installments. Every installment write goes through
' AlterarMovFuncParcelaEmprestimo, and totals are rebuilt with direct SQL updates on
' EmprestimoFunc. The remaining members compare consigned installments with their original value
' for a payroll month, restore them from the class's ListaEmprestimo, and expose
' ListaEmprestimoLimiteExcedido by position.
Imports System.Text

Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Helpers.Sistema.UAUInfra
Imports Talledex.UAU.Repositorio

Partial Public Class GerEmprestimoFunc

    ''' <summary>
    ''' A month change and a value change are handled independently, so one call can apply both.
    ''' numMovFunc is the installment being edited and numMovFuncJuros its interest movement, if
    ''' any. When no loan matches the key nothing is written, but the transaction is still
    ''' committed.
    ''' </summary>
    Public Sub AlterarParcelasEmprestimoFunc(numEmprestimo As Integer, numCapRH As String, rubricaEmprestimo As String,
                                             mesPagamentoOriginal As Date, mesPagamento As Date, numMovFunc As Integer,
                                             valorOriginal As Double, valor As Double, gravaJuros As Boolean, numMovFuncJuros As Integer, rubricaJuros As Integer)
        ' Obtained before the Try so that the Catch can roll back whatever was started.
        Dim dal As Talledex.UAU.DAL.TransactionMgr = Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgr()
        Dim info As EmprestimoFuncInfo
        Dim rst As EmprestimoFunc
        Dim rs As EmprestimoFunc
        Dim vlrParcelasPagas As Double
        Dim vlrJurosParcelasPagas As Double
        Dim valorRestanteParcelas As Double
        Dim valorParcela As Double
        Dim sql As String
        Dim emprestimoMovFunc As New EmprestimoFunc
        Dim calculoFolha As New GerCalculoFolha
        Dim totParcelasJuros As Double
        Dim valorParcelaJuros As Double
        Dim totParcelas As Double
        Dim totValorParcAnteriores As Double
        Dim infoEmprestimoMovFunc As New EmprestimoMovFuncInfo
        Try
            dal.BeginTransaction()

            rst = ConsultarEmprestimoFuncPorChave(numEmprestimo, numCapRH, rubricaEmprestimo)
            If rst.DefaultView.RecordCount > 0 Then
                info = rst.GetInfoData
                ' Moves the installment to the new month, keeping the value passed in, and records
                ' an attachment noting the date change.
                If mesPagamento <> mesPagamentoOriginal Then
                    AlterarMovFuncParcelaEmprestimo(numCapRH, numMovFunc, mesPagamento, rubricaEmprestimo, valor)
                    GravarAnexoAlteracaoDataPagamentoParcela(numEmprestimo, numCapRH, rubricaEmprestimo, mesPagamentoOriginal, mesPagamento, numMovFunc, False)
                    ' The interest movement follows the principal only when the loan type matches,
                    ' the loan has an interest rubric (CodProvDescAcresc_timo > 0) and the caller
                    ' passed an interest movement number.
                    If (info.Tipo_timo = EnTipoEmprestimo.Empresa Or info.Tipo_timo = EnTipoEmprestimo.Consignado) AndAlso Not info.IsColumnNull("CodProvDescAcresc_timo") AndAlso info.CodProvDescAcresc_timo > 0 AndAlso numMovFuncJuros > 0 Then
                        ' The interest value is read back from MovFunc, so only its month changes.
                        AlterarMovFuncParcelaEmprestimo(numCapRH, numMovFuncJuros, mesPagamento, rubricaEmprestimo, New GerMovFunc().ConsultarMovFuncPorChave(numCapRH, numMovFuncJuros).GetColumn("Valor_MovF"))
                        GravarAnexoAlteracaoDataPagamentoParcela(numEmprestimo, numCapRH, rubricaEmprestimo, mesPagamentoOriginal, mesPagamento, numMovFuncJuros, True)
                    End If
                End If
                ' Value change. How it is applied depends on the loan type.
                If valor <> valorOriginal Then
                    ' Consigned loans are not redistributed: only this installment gets the new
                    ' value, its EmprestimoMovFunc link and the loan are saved, and ValorCobr_timo
                    ' is rebuilt from the linked MovFunc values.
                    If info.Tipo_timo = EnTipoEmprestimo.eConsignado Then
                        AlterarMovFuncParcelaEmprestimo(numCapRH, numMovFunc, mesPagamento, rubricaEmprestimo, valor)
                        infoEmprestimoMovFunc = PreencherInfoEmprestimoMovFunc(info.Num_timo, info.NumCapRH_timo, info.CodProvDesc_timo, numMovFunc, valor)
                        AlterarEmprestimoMovFunc(infoEmprestimoMovFunc)
                        AlterarEmprestimoFunc(info)
                        AjustarValorCobradoEmprestimo(numCapRH, numEmprestimo, rubricaEmprestimo)
                    Else
                        ' The rows loaded here are what CalcularValorParcelasPagas and
                        ' CalcularValorJurosParcelasPagas sum below, so this load must happen
                        ' before those calls.
                        sql = calculoFolha.BuscarParcelasPagasEmprestimo(numCapRH, rubricaEmprestimo, numEmprestimo)
                        emprestimoMovFunc.LoadFromSqlRepository(sql)                        'carrega os créditos efetuados em MovFunc que estão em EmprestimoMovFunc
                        rs = ConsultarParcelasDoEmprestimoNaoPagas(numCapRH, numEmprestimo, rubricaEmprestimo) 'so consulta apos ter carregado o movfunc/empprestimomovfunc pois a query tambem validaa se já foi paga


                        ' With no unpaid installments left nothing is rewritten and no attachment
                        ' is recorded.
                        If rs.DefaultView.RecordCount > 0 Then
                            totParcelas = 0
                            totParcelasJuros = 0
                            ' gravaJuros selects which series is being edited, interest or
                            ' principal. Only one branch runs, and each redistributes only its own
                            ' rubric.
                            If gravaJuros Then
                                If Not info.IsColumnNull("CodProvDescAcresc_timo") AndAlso info.CodProvDescAcresc_timo > 0 AndAlso numMovFuncJuros > 0 Then
                                    AlterarMovFuncParcelaEmprestimo(numCapRH, numMovFuncJuros, mesPagamento, rubricaEmprestimo, valor)
                                    ' The edited interest installment is set first. The earlier
                                    ' unpaid interest computed here is then subtracted from the
                                    ' total interest, so the whole interest amount is still
                                    ' collected by the later rows.
                                    totValorParcAnteriores = CalcularValorParcelasNaoPagasAnterior(rs, numMovFuncJuros, info.CodProvDescAcresc_timo)
                                    'utilizando o filter,pois quando dá o  goto qo proximo registro leva em consideração dados que ja foram pagos, precisando usar o change record dai
                                    rs.DefaultView.Filter = $"CodProvDesc_MovF = {info.CodProvDescAcresc_timo} AND NumMovF_EmpFunc > {numMovFuncJuros}"
                                    ' An empty filter result means the edited interest installment
                                    ' was the last one, so there is nothing to redistribute.
                                    If rs.DefaultView.RecordCount > 0 Then
                                        rs.DefaultView.MoveFirst()
                                        vlrJurosParcelasPagas = CalcularValorJurosParcelasPagas(info, emprestimoMovFunc)
                                        ' The total interest is ValorCobr_timo minus Valor_timo.
                                        ' For example, charged 1200 on a 1000 loan gives 200 of
                                        ' interest; with 40 paid, 20 in earlier unpaid rows and 30
                                        ' set on the edited row, 110 is left for the later rows.
                                        valorRestanteParcelas = (rst.ValorCobr_timo - rst.Valor_timo - vlrJurosParcelasPagas - totValorParcAnteriores - valor)
                                        ' Rounded to cents, so 110 over 3 rows gives 36.67 per
                                        ' row.
                                        valorParcelaJuros = MetodosGerais.ArredN(valorRestanteParcelas / rs.DefaultView.RecordCount, 2)
                                        While Not rs.DefaultView.EOF
                                            ' The row at position RecordCount takes the remainder
                                            ' instead of the rounded share: 110 - 73.34 = 36.66,
                                            ' so the rows add up to exactly 110.
                                            If rs.DefaultView.AbsolutePosition = rs.DefaultView.RecordCount Then
                                                valorParcelaJuros = (valorRestanteParcelas - totParcelasJuros)
                                            End If
                                            AlterarMovFuncParcelaEmprestimo(numCapRH, rs.DefaultView.Fields("NumMovF_EmpFunc").Value, rs.DefaultView.Fields("mesMov_MovF").Value, rubricaJuros, valorParcelaJuros)
                                            totParcelasJuros = totParcelasJuros + valorParcelaJuros
                                            rs.DefaultView.MoveNext()
                                        End While
                                    End If
                                    'retornando filtro para avançar proximo reg
                                    rs.DefaultView.Filter = ""
                                    ' Written after the loop, and only in the interest branch.
                                    GravarAnexoAlteracaoValorJurosParcela(numEmprestimo, numCapRH, rubricaEmprestimo, mesPagamentoOriginal, valorOriginal, valor)
                                End If
                            Else
                                ' Principal branch. It follows the same steps as the interest
                                ' branch, but the base is the loan principal Valor_timo.
                                AlterarMovFuncParcelaEmprestimo(numCapRH, numMovFunc, mesPagamento, rubricaEmprestimo, valor)
                                totValorParcAnteriores = CalcularValorParcelasNaoPagasAnterior(rs, numMovFunc, info.CodProvDesc_timo)
                                'utilizando o filter,pois quando dá o  goto qo proximo registro leva em consideração dados que ja foram pagos, precisando usar o change record dai
                                rs.DefaultView.Filter = $"CodProvDesc_MovF = {info.CodProvDesc_timo} AND NumMovF_EmpFunc > {numMovFunc}"
                                If rs.DefaultView.RecordCount > 0 Then
                                    rs.DefaultView.MoveFirst()
                                    vlrParcelasPagas = CalcularValorParcelasPagas(emprestimoMovFunc)
                                    ' For example, principal 1000 with 300 already paid, 100 in
                                    ' earlier unpaid rows and 150 set on the edited row leaves 450
                                    ' for the rows after it.
                                    valorRestanteParcelas = (rst.Valor_timo - vlrParcelasPagas - totValorParcAnteriores - valor)
                                    ' 450 over 7 later rows gives 64.29 each. The first six add up
                                    ' to 385.74, and the last row gets 64.26.
                                    valorParcela = MetodosGerais.ArredN(valorRestanteParcelas / rs.DefaultView.RecordCount, 2)

                                    'ajuste process de inclusão de nova parcela automatico
                                    While Not rs.DefaultView.EOF
                                        ' Rows of another rubric are skipped but still advanced
                                        ' past, so they are neither repriced nor counted in
                                        ' totParcelas.
                                        If rs.DefaultView.Fields("CodProvDesc_MovF").Value = info.CodProvDesc_timo Then
                                            If rs.DefaultView.AbsolutePosition = rs.DefaultView.RecordCount Then
                                                valorParcela = (valorRestanteParcelas - totParcelas)
                                            End If
                                            AlterarMovFuncParcelaEmprestimo(numCapRH, rs.DefaultView.Fields("NumMovF_EmpFunc").Value, rs.DefaultView.Fields("mesMov_MovF").Value, rubricaEmprestimo, valorParcela)

                                            totParcelas += valorParcela
                                        End If
                                        rs.DefaultView.MoveNext()
                                    End While
                                End If
                                'retornando filtro para avançar proximo reg
                                rs.DefaultView.Filter = ""
                                GravarAnexoAlteracaoValorParcela(numEmprestimo, numCapRH, rubricaEmprestimo, mesPagamentoOriginal, valorOriginal, valor)

                            End If
                        End If

                    End If
                End If
            End If


            ' Reached whether or not the loan was found.
            dal.CommitTransaction()
        Catch ex As Exception
            If Not dal Is Nothing Then dal.RollbackTransaction()
            ' Throw without an argument rethrows after the rollback and keeps the original stack
            ' trace.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills a MovFuncInfo for one existing movement, using the given month, rubric and value,
    ''' fixed values for the other fields and the current UAU user, then saves it through
    ''' GerMovFunc.AlteraMovFunc.
    ''' </summary>
    Private Sub AlterarMovFuncParcelaEmprestimo(numCapRH As String, numMovFunc As Integer, mesFolha As Date, rubrica As String, valorParcela As Double)
        Dim gerMovFunc As New GerMovFunc
        Dim infoMovFunc As MovFuncInfo
        Try
            infoMovFunc = gerMovFunc.PreencheInfoMovFunc(numCapRH, numMovFunc, 0, mesFolha, 0, 2, rubrica, 1, 1, 1, valorParcela, ContextoSeguranca.UsuarioUAU)
            gerMovFunc.AlteraMovFunc(infoMovFunc)
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds ValorCobr_timo as the sum of Valor_MovF over every MovFunc row linked to the loan
    ''' through EmprestimoMovFunc. A correlated subquery matches on loan number, CapRH and rubric.
    ''' ISNULL gives 0 when the loan has no linked rows, because SUM over no rows is NULL.
    ''' </summary>
    Public Sub AjustarValorCobradoEmprestimo(numCapRH As String, numEmprestimo As Integer, rubrica As String)
        Dim gerEmprestimoFunc As New EmprestimoFunc
        Dim stb As New StringBuilder
        Try
            stb.AppendLine(" UPDATE EmprestimoFunc")
            stb.AppendLine(" SET ValorCobr_timo = (")
            stb.AppendLine("    SELECT ISNULL(SUM(MovFunc.Valor_MovF), 0)")
            stb.AppendLine("    FROM EmprestimoMovFunc")
            stb.AppendLine("    INNER JOIN MovFunc ")
            stb.AppendLine("        ON EmprestimoMovFunc.NumCapRH_EmpFunc = MovFunc.NumCapRH_MovF")
            stb.AppendLine("        AND EmprestimoMovFunc.NumMovF_EmpFunc = MovFunc.Num_MovF")
            stb.AppendLine("    WHERE EmprestimoFunc.Num_timo = EmprestimoMovFunc.NumEmprestimo_EmpFunc")
            stb.AppendLine("        AND EmprestimoFunc.NumCapRH_timo = EmprestimoMovFunc.NumCapRH_EmpFunc")
            stb.AppendLine("        AND EmprestimoFunc.CodProvDesc_timo = EmprestimoMovFunc.CodProvDesc_EmpFunc")
            stb.AppendLine(" )")
            ' CInt on numCapRH and rubrica throws before any SQL runs when either is not numeric.
            stb.AppendLine($"WHERE NumCapRH_timo = {CInt(numCapRH)} AND CodProvDesc_timo = {CInt(rubrica)} AND Num_timo = {numEmprestimo}")

            gerEmprestimoFunc.ExecuteSql(stb.ToString())
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same shape as AjustarValorCobradoEmprestimo, but it stores in QtdeParc_timo the number of
    ''' linked MovFunc rows. A loan with no links gets 0.
    ''' </summary>
    Public Sub AjustarQtdeParcelasEmprestimo(numCapRH As String, numEmprestimo As Integer, rubrica As String)
        Dim gerEmprestimoFunc As New EmprestimoFunc
        Dim stb As New StringBuilder
        Try
            stb.AppendLine(" UPDATE EmprestimoFunc")
            stb.AppendLine(" SET QtdeParc_timo = (")
            stb.AppendLine("    SELECT ISNULL(COUNT(NumMovF_EmpFunc), 0)")
            stb.AppendLine("    FROM EmprestimoMovFunc")
            stb.AppendLine("    INNER JOIN MovFunc ")
            stb.AppendLine("        ON EmprestimoMovFunc.NumCapRH_EmpFunc = MovFunc.NumCapRH_MovF")
            stb.AppendLine("        AND EmprestimoMovFunc.NumMovF_EmpFunc = MovFunc.Num_MovF")
            stb.AppendLine("    WHERE EmprestimoFunc.Num_timo = EmprestimoMovFunc.NumEmprestimo_EmpFunc")
            stb.AppendLine("        AND EmprestimoFunc.NumCapRH_timo = EmprestimoMovFunc.NumCapRH_EmpFunc")
            stb.AppendLine("        AND EmprestimoFunc.CodProvDesc_timo = EmprestimoMovFunc.CodProvDesc_EmpFunc")
            stb.AppendLine(" )")
            stb.AppendLine($"WHERE NumCapRH_timo = {CInt(numCapRH)} AND CodProvDesc_timo = {CInt(rubrica)} AND Num_timo = {numEmprestimo}")

            gerEmprestimoFunc.ExecuteSql(stb.ToString())
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the end date of one loan, identified by CapRH, rubric and loan number. The date literal
    ''' comes from MetodosGerais.FormatarDataBD.
    ''' </summary>
    Public Sub AtualizarDataFimEmprestimo(numCapRH As String, numEmprestimo As Integer, rubrica As String, dataFimEmprestimo As Date)
        Dim gerEmprestimoFunc As New EmprestimoFunc
        Dim stb As New StringBuilder
        Try
            stb.AppendLine(" UPDATE EmprestimoFunc")
            stb.AppendLine($" SET DataFim_timo = {MetodosGerais.FormatarDataBD(dataFimEmprestimo, False)}")
            stb.AppendLine($"WHERE NumCapRH_timo = {CInt(numCapRH)} AND CodProvDesc_timo = {CInt(rubrica)} AND Num_timo = {numEmprestimo}")

            gerEmprestimoFunc.ExecuteSql(stb.ToString())
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when any consigned installment in the payroll month has a MovFunc value
    ''' different from the ValorParc_EmpFunc recorded on its link, that is, when an installment was
    ''' changed from its original value.
    ''' </summary>
    Public Function VerificarReducaoEmprestimoPorRemuneracaoDisponivel(numCapRH As String, dataFolha As Date) As Boolean
        Dim gerCalculo As New Calculo
        Dim stb As New StringBuilder
        Try
            ' numCapRH is placed inside IN (...), so it can carry a comma-separated list of CapRH
            ' numbers. GetHashCode on the enum member yields its underlying integer value for the
            ' Tipo_timo comparison.
            stb.AppendLine($" SELECT EmprestimoFunc.Num_timo, MovFunc.Valor_MovF, EmprestimoMovFunc.NumCapRH_EmpFunc AS NumCapRH, EmprestimoMovFunc.ValorParc_EmpFunc AS ValorOriginalParcela
                                 FROM MovFunc 
                                 INNER JOIN EmprestimoMovFunc
                                    ON EmprestimoMovFunc.CodProvDesc_EmpFunc = MovFunc.CodProvDesc_MovF
                                    AND EmprestimoMovFunc.NumCapRH_EmpFunc = MovFunc.NumCapRH_MovF
                                    AND EmprestimoMovFunc.NumMovF_EmpFunc = MovFunc.Num_MovF
                                 INNER JOIN EmprestimoFunc
                                    ON EmprestimoMovFunc.CodProvDesc_EmpFunc = EmprestimoFunc.CodProvDesc_timo
                                    AND EmprestimoMovFunc.NumCapRH_EmpFunc = EmprestimoFunc.NumCapRH_timo
                                    AND EmprestimoMovFunc.NumEmprestimo_EmpFunc = EmprestimoFunc.Num_timo
                                 WHERE EmprestimoFunc.Tipo_timo = {EnTipoEmprestimo.eConsignado.GetHashCode}
                                   AND MovFunc.MesMov_MovF = {MetodosGerais.FormatarDataBD(dataFolha, False)}
                                   AND EmprestimoMovFunc.NumCapRH_EmpFunc IN ({numCapRH})
			                       AND MovFunc.Valor_MovF <> EmprestimoMovFunc.ValorParc_EmpFunc")

            gerCalculo.loadDefaultView(stb.ToString())

            Return gerCalculo.RowCount > 0
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Puts the original installment value back on every consigned installment held in
    ''' ListaEmprestimo for this CapRH whose MovFunc value differs from it. The loan's charged total
    ''' is recomputed after each installment rewritten.
    ''' </summary>
    Public Sub AjustarMovFuncComValorOriginalEmprestimo(numCapRH As String, mesFolha As Date)
        Dim gerMovFunc As New GerMovFunc
        Try
            ' numCapRH is converted to Integer when passed to these properties. An empty list for
            ' this CapRH ends the method without touching MovFunc.
            If Not GetExisteEmprestimoEConsigado(numCapRH) Then Exit Sub

            Dim emprestimos As List(Of EmprestimoeConsignado) = GetEmprestimosPorCapRH(numCapRH)

            For Each item As EmprestimoeConsignado In emprestimos
                Dim infoMovFunc = gerMovFunc.ConsultarMovFuncPorChave(numCapRH, item.NumMovFunc)
                If infoMovFunc.GetColumn("Valor_MovF") <> item.ValorOriginalParcela Then
                    AlterarMovFuncParcelaEmprestimo(numCapRH, item.NumMovFunc, mesFolha, item.Rubrica, item.ValorOriginalParcela)
                    ' Runs once per changed entry, so a loan with several changed installments is
                    ' recomputed several times; the last run reflects them all.
                    AjustarValorCobradoEmprestimo(numCapRH, item.NumEmprestimo, item.Rubrica)
                End If
            Next
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Positional accessors into ListaEmprestimoLimiteExcedido. A Nothing list or an index outside
    ''' 0 to Count-1 returns a default value instead of throwing.
    ''' </summary>
    Public ReadOnly Property GetRubricaLimiteExcedido(pos As Integer) As String
        Get
            If ListaEmprestimoLimiteExcedido Is Nothing OrElse pos < 0 OrElse pos >= ListaEmprestimoLimiteExcedido.Count Then Return 0
            Return ListaEmprestimoLimiteExcedido(pos).Rubrica
        End Get
    End Property
    Public ReadOnly Property GetValorParcelaLimiteExcedido(pos As Integer) As Double
        Get
            If ListaEmprestimoLimiteExcedido Is Nothing OrElse pos < 0 OrElse pos >= ListaEmprestimoLimiteExcedido.Count Then Return 0
            Return ListaEmprestimoLimiteExcedido(pos).ValorParcela
        End Get
    End Property
    Public ReadOnly Property GetValorParcelaOriginalLimiteExcedido(pos As Integer) As Double
        Get
            If ListaEmprestimoLimiteExcedido Is Nothing OrElse pos < 0 OrElse pos >= ListaEmprestimoLimiteExcedido.Count Then Return 0
            Return ListaEmprestimoLimiteExcedido(pos).ValorOriginalParcela
        End Get
    End Property

    Public ReadOnly Property GetNumeroContratoLimiteExcedido(pos As Integer) As String
        Get
            ' The contract number defaults to an empty string rather than 0.
            If ListaEmprestimoLimiteExcedido Is Nothing OrElse pos < 0 OrElse pos >= ListaEmprestimoLimiteExcedido.Count Then Return ""
            Return ListaEmprestimoLimiteExcedido(pos).NumContrato
        End Get
    End Property

    Public ReadOnly Property GetQtdeRegs() As Integer
        Get
            Return ListaEmprestimoLimiteExcedido.Count
        End Get
    End Property

    ''' <summary>
    ''' Sums ValorOriginalParcela over the entries of ListaEmprestimo for one CapRH. It returns 0
    ''' when there are none.
    ''' </summary>
    Private ReadOnly Property GetValorPagoEmprestimo(numCapRH As Integer) As Double
        Get
            Return ListaEmprestimo.Where(Function(q) q.NumCapRH = numCapRH).Select(Function(list) list).Sum(Function(i) i.ValorOriginalParcela)
        End Get
    End Property

    ''' <summary>
    ''' Returns a new list, so changes to it do not affect ListaEmprestimo.
    ''' </summary>
    Private ReadOnly Property GetEmprestimosPorCapRH(numCapRH As Integer) As List(Of EmprestimoeConsignado)
        Get
            Return ListaEmprestimo.Where(Function(q) q.NumCapRH = numCapRH).ToList()
        End Get
    End Property

    ''' <summary>
    ''' Used by AjustarMovFuncComValorOriginalEmprestimo to skip CapRHs with no entries.
    ''' </summary>
    Private ReadOnly Property GetExisteEmprestimoEConsigado(numCapRH As Integer) As Boolean
        Get
            Return ListaEmprestimo.Any(Function(q) q.NumCapRH = numCapRH)
        End Get
    End Property

    ''' <summary>
    ''' Looks up the worker's eSocial category code for the given capacitacao number. Only codes
    ''' 101, 104 and 721 return True; any other code returns False.
    ''' </summary>
    Public Function ValidaTrabalhadorAptoEConsignado(numeroCapacitacao As Integer) As Boolean
        Try
            Dim Capacitacao As New GerCapacitacao
            Dim infoCodigoESocial As TabCodigoESocial

            infoCodigoESocial = Capacitacao.RetornaCategoriaTrabalhadorESocial(numeroCapacitacao)
            If infoCodigoESocial.CodESocial_tces = 101 Or infoCodigoESocial.CodESocial_tces = 104 Or infoCodigoESocial.CodESocial_tces = 721 Then
                Return True
            End If
        Catch ex As Exception
            Throw
        End Try
        Return False
    End Function
End Class
