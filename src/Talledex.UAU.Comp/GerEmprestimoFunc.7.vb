' Validates edits to one installment of an employee loan and answers related payroll queries by
' building SQL text with a StringBuilder and loading it into repository objects.
' ValidarAlteracaoDaParcela loads the stored installment and checks, in order, permission, dates,
' the employee's situation, closed payroll and obra periods, existing payroll calculations and
' then the caps on value and interest. It returns a ResultadoExecucao whose Sucesso, messages and
' CampoValidado tell the caller what failed and which field. The consigned-loan sums filter on
' Tipo_timo and on an employee list that FormatarListaNumericaNumCapRH re-renders as plain
' integers. ConsultaDaColunaAcoes only builds a query; PreencherColunaAcoes runs it and, with
' ConsultarEmprestimosAtivos and RetornarModoAlteracaoEmprestimo, turns the rows into an action
' label for a loan identified by CPF, registration, contract and institution.
Option Strict Off
Option Explicit On
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Newtonsoft.Json
Imports Talledex.UAU.Comp.Enumeradores
Imports Talledex.UAU.DAL.Contratos
Imports Talledex.UAU.Comp.Seguranca

Partial Public Class GerEmprestimoFunc

#Region " Métodos "

#Region " Validações Gerais "

    ''' <summary>
    ''' Runs its checks in a fixed order and returns at the first one that fires. CampoValidado is
    ''' set to "1" for month problems, "2" for the installment value and "3" for the interest value.
    ''' The dismissal, closed-period and permission failures leave it as it was. In the
    ''' last-installment branch, lowering the value or the interest returns Sucesso = True with a
    ''' warning message, and that return ends validation before the cap checks further down.
    ''' </summary>
    Public Function ValidarAlteracaoDaParcela(ByVal num As Integer, ByVal numCapRh As Integer, ByVal codProvDesc As Integer, ByVal mesPagamento As Date, ByVal mesPagamentoOriginal As Date, ByVal numMov As Integer, ByVal valorParcela As Double, ByVal valorParcelaOriginal As Double, ByVal numMovJuros As Integer, ByVal valorJurosParcela As Double, ByVal valorJurosParcelaOriginal As Double, ByVal ultimaParcela As Boolean, ByVal alteracao As Boolean) As ResultadoExecucao

        ' Situation code compared with CodSitF_CapRH. A match rejects the change with the
        ' dismissed-employee message.
        Const estaDemitido As Double = 1

        Dim resultado = New ResultadoExecucao()
        Dim permissao As New Seguranca.ValidadePermissao
        Dim _permissoes As New GerPermissoes
        Dim _Permission As New Seguranca.ValidadePermissao
        Dim permissaoUAU As EnumPermissaoUAU = Nothing
        Dim _Calculo As New GerCalculoFolha
        Dim _Movimentacao As New GerMovFunc
        Dim mesFechadoEmpresa As Date
        Dim _CapacitacaoRH As New Repositorio.CapacitacaoRH
        Dim _Capacitacao As New GerCapacitacao
        Dim _Empresa As New GerEmpresas
        Dim _ProventoDesconto As New GerProventoDesconto
        Dim _empresaAux As Integer
        Dim _Obra As New GerObras
        Dim _Ferias As New GerFerias
        Dim _Emprestimo As New Repositorio.EmprestimoFunc
        Dim _EmprestimoInfo As New Repositorio.EmprestimoFuncInfo
        Dim _Parcela As New Repositorio.EmprestimoFunc
        Dim valorJuroParcelaAnteriores As Double
        Dim parcelasPagas As String
        Dim _ParcelasPagas As New Repositorio.EmprestimoFunc
        Dim somaValorAPagarEmprestimo As Double
        Dim somaJurosAPagarEmprestimo As Double

        Try
            resultado.Sucesso = True
            resultado.LimparMensagem()

            'Consulta Parcela a ser alterada
            _Parcela = ConsultarEmprestimoFuncPorChave(num, numCapRh, codProvDesc)
            ' No row means the key (num, numCapRh, codProvDesc) no longer matches anything, for
            ' example because another user deleted it after the screen was loaded.
            If _Parcela.RowCount = 0 Then
                resultado.AddMensagem("- Parcela não encontrada. Atualize a tela e verifique se ela não foi excluída por outro usuário.")
                resultado.Sucesso = False
                Return resultado
            End If

            ' From here on the checks read loan data (start date, type, principal, charged value,
            ' addition rubric) from this stored record, not from the caller's arguments.
            _EmprestimoInfo = PreencherInfoEmprestimoFunc(_Parcela.Num_timo,
                                                          _Parcela.NumCapRH_timo,
                                                          _Parcela.CodProvDesc_timo,
                                                          _Parcela.Valor_timo,
                                                          _Parcela.ValorCobr_timo,
                                                          _Parcela.QtdeParc_timo,
                                                          _Parcela.ValorParc_timo,
                                                          _Parcela.DataInicio_timo,
                                                          _Parcela.DataFim_timo,
                                                          _Parcela.DataCad_timo,
                                                          _Parcela.UsrCad_timo,
                                                          _Parcela.Anexos_timo,
                                                          _Parcela.EmpresaProc_timo,
                                                          _Parcela.NumProc_timo,
                                                          _Parcela.ObraProc_timo,
                                                          _Parcela.CodProvDescAcresc_timo,
                                                          _Parcela.Tipo_timo,
                                                          _Parcela.DataInicioParc_timo,
                                                          _Parcela.InstitFinanceira_timo,
                                                          _Parcela.NumContrato_timo)

            'Valida Permissoes de Alteração
            permissaoUAU = EnumPermissaoUAU.Alteracao
            ' The permission result replaces the object cleared above, so every later message is
            ' added to what ValidarPermissaoEmprestimo returned. Permission is checked against the
            ' user who registered the loan.
            resultado = ValidarPermissaoEmprestimo(_EmprestimoInfo.UsrCad_timo, permissaoUAU)

            If resultado.Sucesso = False Then
                Return resultado
            End If

            ' An unfilled month can arrive either as Date.MinValue or as OLE date zero (30 Dec
            ' 1899), so both count as missing. The next branch compares against the first day of
            ' the loan's start month, so a loan that starts mid-month still accepts that month's
            ' first day as a payment month.
            If mesPagamento = Date.MinValue OrElse mesPagamento = Date.FromOADate(0) Then
                resultado.AddMensagem("- O preenchimento do mês de pagamento da parcela do empréstimo é obrigatório.")
                resultado.Sucesso = False
                resultado.CampoValidado = "1"
                Return resultado
            ElseIf mesPagamento < MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, _EmprestimoInfo.DataInicio_timo) Then
                resultado.AddMensagem("- O mês de pagamento da parcela deve ser maior ou igual ao mês de início do empréstimo. ")
                resultado.Sucesso = False
                resultado.CampoValidado = "1"
                Return resultado
            End If

            ' The employee, company and obra checks run only when the RH record is found. If it is
            ' missing, all of them are skipped and validation continues with the calculation
            ' checks.
            _CapacitacaoRH = _Capacitacao.ConsultarCapacitacaoRHPelaChave(_EmprestimoInfo.NumCapRH_timo)
            If _CapacitacaoRH.RowCount > 0 Then

                _empresaAux = _CapacitacaoRH.Empresa_CapRH

                If _CapacitacaoRH.CodSitF_CapRH = estaDemitido Then
                    resultado.AddMensagem("- O funcionário está demitido.")
                    resultado.Sucesso = False
                    Return resultado
                ElseIf mesPagamento < MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, _CapacitacaoRH.DtAdimissao_CapRH) Then
                    resultado.AddMensagem("- O mês de pagamento da parcela do empréstimo informada é anterior à data de admissão do funcionário.")
                    resultado.Sucesso = False
                    resultado.CampoValidado = "1"
                    Return resultado
                Else
                    ' RetornaMesFechado gives the company's last closed payroll month. Both the
                    ' new month and the original month must be later than it, so an installment
                    ' can be moved neither into nor out of a closed payroll.
                    mesFechadoEmpresa = _Empresa.RetornaMesFechado(_empresaAux)

                    If mesPagamento <= mesFechadoEmpresa Then
                        resultado.AddMensagem("- O mês de pagamento da parcela do empréstimo informado está em um período de folha já fechado.")
                        resultado.Sucesso = False
                        Return resultado
                    End If

                    If mesPagamentoOriginal <= mesFechadoEmpresa Then
                        resultado.AddMensagem("- O mês de pagamento da parcela do empréstimo  está em um período de folha já fechado.")
                        resultado.Sucesso = False
                        Return resultado
                    End If
                    ''Valida se a obra está no mês fechado AVP-201
                    If _Obra.ValidaSeObraEstaNoMesFechado(_empresaAux, _CapacitacaoRH.Obra_CapRH, mesPagamento) Then
                        resultado.AddMensagem("- O mês de pagamento da parcela do empréstimo informado está em um período de obra já fechado.")
                        resultado.Sucesso = False
                        Return resultado
                    End If

                    ' Repeats the obra closed-period check for the original month. Together with
                    ' the previous check, this keeps an installment from leaving a closed obra
                    ' period.
                    If _Obra.ValidaSeObraEstaNoMesFechado(_empresaAux, _CapacitacaoRH.Obra_CapRH, mesPagamentoOriginal) Then
                        resultado.AddMensagem("- O mês de pagamento da parcela do empréstimo  está em um período de obra já fechado.")
                        resultado.Sucesso = False
                        Return resultado
                    End If

                End If
            End If


            ' Rejects the change when a monthly or per-employee payroll calculation already exists
            ' for the new payment month.
            If _Calculo.VerificarExistenciaCalculoMensalECalculoPorFuncionario(mesPagamento, mesPagamento, _EmprestimoInfo.NumCapRH_timo) = True Then
                resultado.AddMensagem("- Existe cálculo de folha mensal para o mês de pagamento informado.")
                resultado.Sucesso = False
                resultado.CampoValidado = "1"
                Return resultado

            End If

            ' This call passes the new month and the original month as the two bounds, and the
            ' message names the original month. A calculation touching the month the installment
            ' is leaving also blocks the edit.
            If _Calculo.VerificarExistenciaCalculoMensalECalculoPorFuncionario(mesPagamento, mesPagamentoOriginal, _EmprestimoInfo.NumCapRH_timo) = True Then
                resultado.AddMensagem(String.Format("- Existe cálculo de folha mensal para o mês de pagamento: {0:MM/yyyy}", mesPagamentoOriginal))
                resultado.Sucesso = False
                resultado.CampoValidado = "1"
                Return resultado
            End If

            ' Only a change of month can collide with another launch, so the fixed/monthly
            ' movement check is skipped when the month is unchanged. It receives alteracao and the
            ' loan number together with the employee and the loan rubric.
            If mesPagamento <> mesPagamentoOriginal Then
                If _Movimentacao.ValidaSeExisteProvDescLancadoPeriodo(alteracao, _EmprestimoInfo.NumCapRH_timo, _EmprestimoInfo.CodProvDesc_timo, mesPagamento, mesPagamento, _EmprestimoInfo.Num_timo) Then
                    resultado.AddMensagem("- Para a rubrica de desconto de empréstimo já existe lançamento em movimentação fixa ou movimentação mensal, para o mês de pagamento informado.")
                    resultado.Sucesso = False
                    resultado.CampoValidado = "1"
                    Return resultado
                End If
            End If

            ' Both values are rounded to 2 decimals before comparing, so 10.004 and 10.001 both
            ' become 10.00 and count as unchanged. For consigned loans, any real change of
            ' interest is rejected.
            If MetodosGerais.ArredN(valorJurosParcela, 2) <> MetodosGerais.ArredN(valorJurosParcelaOriginal, 2) AndAlso _EmprestimoInfo.Tipo_timo = EnTipoEmprestimo.eConsignado Then
                resultado.AddMensagem("- Não é permitido informar o valor dos juros para o tipo de empréstimo eConsignado. Para este tipo de empréstimo o valor do juro é embutido no valor cobrado da parcela.")
                resultado.Sucesso = False
                resultado.CampoValidado = "3"
                Return resultado
            End If

            ' A negative value is rejected for every loan type. The interest and reduction checks
            ' apply only to non-consigned loans. Because the value reduction is tested before the
            ' interest reduction, the value warning alone is returned when both drop.
            If ultimaParcela = True Then

                If valorParcela < 0 Then
                    resultado.AddMensagem("- O valor da parcela não pode ser negativo.")
                    resultado.Sucesso = False
                    resultado.CampoValidado = "2"
                    Return resultado

                ElseIf EnTipoEmprestimo.eConsignado <> _EmprestimoInfo.Tipo_timo Then

                    If valorJurosParcela < 0 Then
                        resultado.AddMensagem("- O valor dos juros da parcela não pode ser negativo")
                        resultado.Sucesso = False
                        resultado.CampoValidado = "3"
                        Return resultado
                    ElseIf MetodosGerais.ArredN(valorParcela, 2) < MetodosGerais.ArredN(valorParcelaOriginal, 2) Then
                        ' Returns success with a warning, not an error. The caller gets Sucesso =
                        ' True and CampoValidado "2", and the cap checks below are never reached
                        ' for this case.
                        resultado.AddMensagem("- Esta é a última parcela. Ao alterar o valor da parcela, a diferença entre os valores será perdoada.")
                        resultado.Sucesso = True
                        resultado.CampoValidado = "2"
                        Return resultado
                    ElseIf MetodosGerais.ArredN(valorJurosParcela, 2) < MetodosGerais.ArredN(valorJurosParcelaOriginal, 2) Then
                        resultado.AddMensagem("- Esta é a última parcela. Ao alterar o valor dos juros, a diferença entre os valores será perdoada.")
                        resultado.CampoValidado = "3"
                        resultado.Sucesso = True
                        Return resultado
                    End If

                End If

            End If

            'Retorna todas as parcelas referente a um empréstimo, começando pela parcela atualmente aberta.
            parcelasPagas = _Calculo.BuscarParcelasPagasEmprestimo(_EmprestimoInfo.NumCapRH_timo, _EmprestimoInfo.CodProvDesc_timo, _EmprestimoInfo.Num_timo)

            'Carrega Parcela Corrente
            _ParcelasPagas.LoadFromSqlRepository(parcelasPagas)

            ' Consigned loans skip every cap below, so they reach the final return with the result
            ' as it stood after the earlier checks.
            If EnTipoEmprestimo.eConsignado <> _EmprestimoInfo.Tipo_timo Then

                ' The single installment may not exceed the loan principal Valor_timo.
                If MetodosGerais.ArredN(valorParcela, 2) > MetodosGerais.ArredN(_EmprestimoInfo.Valor_timo, 2) Then
                    resultado.AddMensagem(String.Format("- Valor informado é maior que o valor do empréstimo R$: {0}", MetodosGerais.FormatarCampoValor(_EmprestimoInfo.Valor_timo, False, 2, False)))
                    resultado.Sucesso = False
                    resultado.CampoValidado = "2"
                    Return resultado
                End If

                ' Adds up what the loaded installments already account for. The second cap below
                ' subtracts this from the principal.
                somaValorAPagarEmprestimo = CalcularValorParcelasPagas(_ParcelasPagas)

                'Soma todos os valores pagos das parcelas anteriores, ou seja (primeira parcela, segunda parcela etc.) não considera o valor das parcelas seguintes.
                valorJuroParcelaAnteriores = ConsultarValorOuJurosEmprestimoAnteriorA(_EmprestimoInfo.NumCapRH_timo, _EmprestimoInfo.Num_timo, mesPagamento, numMov, _EmprestimoInfo.CodProvDesc_timo)

                ' Two caps, either of which rejects. First, the new value plus earlier movements
                ' (months before the payment month, excluding movement numMov) must not pass the
                ' principal: with principal 1000 and 700 earlier, a new value of 400 gives 1100
                ' and is rejected. Second, the value must not pass the principal minus the paid
                ' sum.
                If MetodosGerais.ArredN(valorParcela + valorJuroParcelaAnteriores, 2) > MetodosGerais.ArredN(_EmprestimoInfo.Valor_timo, 2) Or
                   MetodosGerais.ArredN(valorParcela, 2) > MetodosGerais.ArredN(_EmprestimoInfo.Valor_timo - somaValorAPagarEmprestimo, 2) Then
                    resultado.AddMensagem(String.Format("- A soma das parcelas não pode ser maior que R$: {0}", MetodosGerais.FormatarCampoValor(_EmprestimoInfo.Valor_timo, False, 2, False)))
                    resultado.Sucesso = False
                    resultado.CampoValidado = "2"
                    Return resultado
                End If

                ' Interest checks apply only when the loan has an addition rubric. The interest
                ' ceiling is ValorCobr_timo minus Valor_timo: a loan charged 1200 on a principal
                ' of 1000 allows 200 of interest in total.
                If _EmprestimoInfo.IsColumnNull("CodProvDescAcresc_timo") = False Then

                    If MetodosGerais.ArredN(valorJurosParcela, 2) > MetodosGerais.ArredN(_EmprestimoInfo.ValorCobr_timo - _EmprestimoInfo.Valor_timo, 2) Then
                        resultado.AddMensagem(String.Format("- Valor informado é maior que o valor de juros do empréstimo R$: {0}", MetodosGerais.FormatarCampoValor(MetodosGerais.ArredN(_EmprestimoInfo.ValorCobr_timo - _EmprestimoInfo.Valor_timo, 2), False, 2, False)))
                        resultado.Sucesso = False
                        resultado.CampoValidado = "3"
                        Return resultado
                    End If

                    ' Interest already paid on the loaded installments, used by the second
                    ' interest cap the same way the paid sum is used for the principal.
                    somaJurosAPagarEmprestimo = CalcularValorJurosParcelasPagas(_EmprestimoInfo, _ParcelasPagas)

                    'Soma todos os valores pagos das parcelas anteriores, ou seja (primeira parcela, segunda parcela etc.) não considera o valor das parcelas seguintes.
                    valorJuroParcelaAnteriores = ConsultarValorOuJurosEmprestimoAnteriorA(_EmprestimoInfo.NumCapRH_timo, _EmprestimoInfo.Num_timo, mesPagamento, numMovJuros, _EmprestimoInfo.CodProvDescAcresc_timo)

                    ' Mirrors the principal caps for interest, with sums taken on the addition
                    ' rubric and movement numMovJuros. With a ceiling of 200, 150 earlier and 80
                    ' new, the total is 230 and is rejected; it is also rejected if 80 passes the
                    ' ceiling minus the paid interest.
                    If MetodosGerais.ArredN(valorJurosParcela + valorJuroParcelaAnteriores, 2) > MetodosGerais.ArredN(_EmprestimoInfo.ValorCobr_timo - _EmprestimoInfo.Valor_timo, 2) Or
                       MetodosGerais.ArredN(valorJurosParcela, 2) > MetodosGerais.ArredN(_EmprestimoInfo.ValorCobr_timo - _EmprestimoInfo.Valor_timo - somaJurosAPagarEmprestimo, 2) Then
                        resultado.AddMensagem(String.Format("- A soma das parcelas com os juros não pode ser maior que R$: {0}", MetodosGerais.FormatarCampoValor(_EmprestimoInfo.ValorCobr_timo - _EmprestimoInfo.Valor_timo, False, 2, False)))
                        resultado.Sucesso = False
                        resultado.CampoValidado = "3"
                        Return resultado
                    End If

                End If

            End If

            Return resultado

        Catch ex As Exception
            ' Rethrows with the original stack, so the caller sees the exception exactly as
            ' raised.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sums MovFunc values linked through EmprestimoMovFunc to consigned loans, for the listed
    ''' employees and for movement months from the first day of periodoInicial's month through
    ''' periodoFinal. ISNULL makes the sum 0 when nothing matches. If no row comes back at all, the
    ''' function falls through and returns the Double default of 0.
    ''' </summary>
    Public Function ConsultarVlrEmprestimoeConsignadoPorPeriodo(ByVal numCapRH As String, ByVal periodoInicial As Date, ByVal periodoFinal As Date) As Double

        Dim builder As New StringBuilder()
        Dim repositorio As New Calculo()

        Try
            builder.AppendLine(" SELECT ISNULL(SUM(MovFunc.Valor_MovF), 0) AS ValorEmprestimoPeriodo")
            builder.AppendLine(" FROM MovFunc ")
            builder.AppendLine(" INNER JOIN EmprestimoMovFunc")
            builder.AppendLine("    ON EmprestimoMovFunc.CodProvDesc_EmpFunc = MovFunc.CodProvDesc_MovF")
            builder.AppendLine("    AND EmprestimoMovFunc.NumCapRH_EmpFunc = MovFunc.NumCapRH_MovF")
            builder.AppendLine("    AND EmprestimoMovFunc.NumMovF_EmpFunc = MovFunc.Num_MovF")
            builder.AppendLine(" INNER JOIN EmprestimoFunc")
            builder.AppendLine("    ON EmprestimoMovFunc.CodProvDesc_EmpFunc = EmprestimoFunc.CodProvDesc_timo")
            builder.AppendLine("    AND EmprestimoMovFunc.NumCapRH_EmpFunc = EmprestimoFunc.NumCapRH_timo")
            builder.AppendLine("    AND EmprestimoMovFunc.NumEmprestimo_EmpFunc = EmprestimoFunc.Num_timo")

            ' GetHashCode on this enum member gives its underlying integer, which is written into
            ' the query as the type filter.
            builder.AppendLine(String.Format(" WHERE EmprestimoFunc.Tipo_timo = {0}", EnTipoEmprestimo.eConsignado.GetHashCode()))

            ' BETWEEN includes both ends. Only the start is moved to the first of its month;
            ' periodoFinal is used exactly as given.
            builder.AppendLine(String.Format("   AND MovFunc.MesMov_MovF BETWEEN {0} AND {1}", MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, periodoInicial), False), MetodosGerais.FormatarDataBD(periodoFinal, False)))

            ' The employee list goes through FormatarListaNumericaNumCapRH, so anything that is
            ' not a comma-separated list of integers raises ArgumentException before the query is
            ' built.
            builder.AppendLine(String.Format("   AND EmprestimoMovFunc.NumCapRH_EmpFunc IN ({0})", FormatarListaNumericaNumCapRH(numCapRH)))

            repositorio.loadDefaultView(builder.ToString())

            With repositorio
                If .RowCount > 0 Then
                    Return CDbl(.GetColumn("ValorEmprestimoPeriodo"))
                End If
            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Sums one loan's movement values on a given rubric in months strictly before data's month,
    ''' leaving out movement numMov. The caller passes either the loan rubric or the addition
    ''' rubric, so the same query serves both the principal caps and the interest caps in
    ''' ValidarAlteracaoDaParcela.
    ''' </summary>
    Private Function ConsultarValorOuJurosEmprestimoAnteriorA(ByVal numCapRH As String, ByVal numEmprestimo As Integer, ByVal data As Date, ByVal numMov As Integer, ByVal rubrica As Integer) As Double

        Dim builder As New StringBuilder()
        Dim repositorio As New Calculo()

        Try
            builder.AppendLine(" SELECT ISNULL(SUM(MovFunc.Valor_MovF), 0) AS ValorEmprestimoPeriodo")
            builder.AppendLine(" FROM MovFunc ")
            builder.AppendLine(" INNER JOIN EmprestimoMovFunc")
            builder.AppendLine("    ON EmprestimoMovFunc.NumCapRH_EmpFunc = MovFunc.NumCapRH_MovF")
            builder.AppendLine("    AND EmprestimoMovFunc.NumMovF_EmpFunc = MovFunc.Num_MovF")
            builder.AppendLine(" INNER JOIN EmprestimoFunc")
            builder.AppendLine("    ON EmprestimoMovFunc.CodProvDesc_EmpFunc = EmprestimoFunc.CodProvDesc_timo")
            builder.AppendLine("    AND EmprestimoMovFunc.NumCapRH_EmpFunc = EmprestimoFunc.NumCapRH_timo")
            builder.AppendLine("    AND EmprestimoMovFunc.NumEmprestimo_EmpFunc = EmprestimoFunc.Num_timo")
            builder.AppendLine(String.Format(" WHERE EmprestimoMovFunc.NumEmprestimo_EmpFunc =  {0}", numEmprestimo))
            ' The strict < against the first day of the month leaves out the payment month itself
            ' and every later month, so only earlier installments are counted.
            builder.AppendLine(String.Format("   AND MesMov_MovF <  {0} ", MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, data), False)))
            ' Leaves out the movement of the installment being edited, so its old value is not
            ' counted against its new one.
            builder.AppendLine(String.Format("   AND NumMovF_EmpFunc <> {0} ", numMov))
            builder.AppendLine(String.Format("   AND EmprestimoMovFunc.NumCapRH_EmpFunc IN ({0})", FormatarListaNumericaNumCapRH(numCapRH)))
            builder.AppendLine(String.Format("   AND CodProvDesc_MovF = ({0})", rubrica))
            repositorio.loadDefaultView(builder.ToString())

            With repositorio
                If .RowCount > 0 Then
                    Return CDbl(.GetColumn("ValorEmprestimoPeriodo"))
                End If
            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Splits on commas, trims each piece, parses it as a Long with invariant culture, and joins
    ''' the numbers back. For example, " 12, 7 ,003" becomes "12,7,3" and "+5" becomes "5". An empty
    ''' piece, such as the one after a trailing comma or an empty input, fails to parse and throws
    ''' ArgumentException.
    ''' </summary>
    Private Shared Function FormatarListaNumericaNumCapRH(ByVal numCapRH As String) As String

        Dim itens As New List(Of String)

        For Each parte As String In numCapRH.Split(","c)
            Dim valor As Long
            If Not Long.TryParse(parte.Trim(), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, valor) Then
                Throw New ArgumentException("Lista de funcionários inválida.", NameOf(numCapRH))
            End If
            itens.Add(valor.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next

        Return String.Join(",", itens)

    End Function

    ''' <summary>
    ''' Prorates one month's consigned total by vacation days: (sum / days in month) *
    ''' diasFeriasMes, rounded to 2 decimals. A total of 310 in a 31-day month with 10 days gives
    ''' 100.00.
    ''' </summary>
    Public Function ConsultarVlrProporcionalEmprestimoeConsignadoNoMes(ByVal numCapRH As String, ByVal mesCalculo As Date, diasFeriasMes As Double) As Double

        Dim somaEmprestimoConsignado As Double
        Dim qtdeDiasMes As Integer

        Try
            mesCalculo = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesCalculo)

            ' Both bounds are the normalized first day of the month, so the period query counts
            ' only movements whose MesMov_MovF equals that day.
            somaEmprestimoConsignado = ConsultarVlrEmprestimoeConsignadoPorPeriodo(numCapRH, mesCalculo, mesCalculo)

            ' DaysInMonth follows the calendar, including 29 days in a leap-year February, so the
            ' daily rate changes with the month.
            qtdeDiasMes = Date.DaysInMonth(mesCalculo.Year, mesCalculo.Month)

            Return MetodosGerais.ArredN(((somaEmprestimoConsignado / qtdeDiasMes) * diasFeriasMes), 2)

        Catch ex As Exception
            Throw ex

        End Try

    End Function

#End Region

    ''' <summary>
    ''' Returns SQL text without running it. The query selects consigned loans matching contract,
    ''' registration, institution and CPF, and left-joins ParcelaPaga, which lists loans with an
    ''' installment movement whose month equals a payroll date in monthly (CalculoMes) or general
    ''' (Calculo) results. ParcelaPaga.NumCapRH is null when no such installment exists. A loan with
    ''' several paid installments yields one row per match, so one loan can produce more than one
    ''' row.
    ''' </summary>
    Public Function ConsultaDaColunaAcoes(ByVal cpf As String, ByVal matricula As String, ByVal contrato As String, ByVal instituicao As String) As String

        Dim builder As New StringBuilder()
        Dim repositorio As New Calculo()

        Try
            builder.AppendLine("SELECT EmprestimoFunc.*, ParcelaPaga.NumCapRH")
            builder.AppendLine("FROM EmprestimoFunc")
            builder.AppendLine("INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = EmprestimoFunc.NumCapRH_timo")
            builder.AppendLine("INNER JOIN Pessoas ON CapacitacaoRH.CodPes_CapRH = Pessoas.cod_pes")
            builder.AppendLine("LEFT JOIN (")
            builder.AppendLine("    SELECT ProvDescCalcMes.NumCapRH_PDCM AS NumCapRH,")
            builder.AppendLine("           EmprestimoFunc.Num_timo,")
            builder.AppendLine("           EmprestimoFunc.CodProvDesc_timo")
            builder.AppendLine("    FROM ProvDescCalcMes")
            builder.AppendLine("    INNER JOIN CapacitacaoRH ON Num_CapRH = NumCapRH_PDCM")
            builder.AppendLine("    INNER JOIN Pessoas ON CodPes_CapRH = cod_pes")

            builder.AppendLine("    INNER JOIN CalculoMes ON CalculoMes.NumCapRH_CalM = ProvDescCalcMes.NumCapRH_PDCM")
            builder.AppendLine("        AND CalculoMes.DataFolha_CalM = ProvDescCalcMes.DataFolha_PDCM")
            builder.AppendLine("    INNER JOIN EmprestimoFunc ON EmprestimoFunc.NumCapRH_Timo = CalculoMes.NumCapRH_CalM")
            builder.AppendLine("        AND EmprestimoFunc.CodProvDesc_Timo = ProvDescCalcMes.CodProvDesc_PDCM")
            builder.AppendLine("    INNER JOIN EmprestimoMovFunc ON EmprestimoMovFunc.NumEmprestimo_EmpFunc = EmprestimoFunc.Num_Timo")
            builder.AppendLine("        AND EmprestimoMovFunc.NumCapRH_EmpFunc = EmprestimoFunc.NumCapRH_Timo")
            builder.AppendLine("        AND EmprestimoMovFunc.CodProvDesc_EmpFunc = EmprestimoFunc.CodProvDesc_Timo")
            builder.AppendLine("        AND EmprestimoMovFunc.NumEmprestimo_EmpFunc = EmprestimoFunc.Num_Timo")
            builder.AppendLine("    INNER JOIN MovFunc ON MovFunc.Num_MovF = EmprestimoMovFunc.NumMovF_EmpFunc")
            builder.AppendLine("        AND MovFunc.NumCapRH_MovF = EmprestimoMovFunc.NumCapRH_EmpFunc")
            builder.AppendLine("        AND MovFunc.MesMov_MovF = ProvDescCalcMes.DataFolha_PDCM")
            ' UNION ALL keeps duplicate rows from the two result sources, which adds to the row
            ' multiplication of the outer left join.
            builder.AppendLine("    UNION ALL")
            builder.AppendLine("    SELECT ProvDescCalc.NumCapRH_PDC AS NumCapRH,")
            builder.AppendLine("           EmprestimoFunc.Num_timo,")
            builder.AppendLine("           EmprestimoFunc.CodProvDesc_timo")
            builder.AppendLine("    FROM ProvDescCalc")
            builder.AppendLine("    INNER JOIN CapacitacaoRH ON Num_CapRH = NumCapRH_PDC")
            builder.AppendLine("    INNER JOIN Pessoas ON CodPes_CapRH = cod_pes")

            builder.AppendLine("    INNER JOIN Calculo ON Calculo.NumCapRH_Cal = ProvDescCalc.NumCapRH_PDC")
            builder.AppendLine("        AND Calculo.DataFolha_Cal = ProvDescCalc.DataFolha_PDC")
            builder.AppendLine("    INNER JOIN EmprestimoFunc ON EmprestimoFunc.NumCapRH_Timo = Calculo.NumCapRH_Cal")
            builder.AppendLine("        AND EmprestimoFunc.CodProvDesc_Timo = ProvDescCalc.CodProvDesc_PDC")
            builder.AppendLine("    INNER JOIN EmprestimoMovFunc ON EmprestimoMovFunc.NumEmprestimo_EmpFunc = EmprestimoFunc.Num_Timo")
            builder.AppendLine("        AND EmprestimoMovFunc.NumCapRH_EmpFunc = EmprestimoFunc.NumCapRH_Timo")
            builder.AppendLine("        AND EmprestimoMovFunc.CodProvDesc_EmpFunc = EmprestimoFunc.CodProvDesc_Timo")
            builder.AppendLine("        AND EmprestimoMovFunc.NumEmprestimo_EmpFunc = EmprestimoFunc.Num_Timo")
            builder.AppendLine("    INNER JOIN MovFunc ON MovFunc.Num_MovF = EmprestimoMovFunc.NumMovF_EmpFunc")
            builder.AppendLine("        AND MovFunc.NumCapRH_MovF = EmprestimoMovFunc.NumCapRH_EmpFunc")
            builder.AppendLine("        AND MovFunc.MesMov_MovF = ProvDescCalc.DataFolha_PDC")
            builder.AppendLine(") ParcelaPaga ON NumCapRH = NumCapRH_timo")
            builder.AppendLine("    AND ParcelaPaga.Num_timo = EmprestimoFunc.Num_timo")
            builder.AppendLine("    AND ParcelaPaga.CodProvDesc_timo = EmprestimoFunc.CodProvDesc_timo")
            builder.AppendLine(String.Format("WHERE EmprestimoFunc.Tipo_timo = {0}", EnTipoEmprestimo.eConsignado.GetHashCode()))
            ' Each value is placed inside a quoted SQL literal with its single quotes doubled, so
            ' an apostrophe in the value stays inside the literal.
            builder.AppendLine(String.Format("  AND NumContrato_timo = '{0}'", Replace(contrato, "'", "''")))
            builder.AppendLine(String.Format("  AND MatFunc_CapRh = '{0}'", Replace(matricula, "'", "''")))
            builder.AppendLine(String.Format("  AND InstitFinanceira_timo = '{0}'", Replace(instituicao, "'", "''")))
            builder.AppendLine(String.Format("  AND Pessoas.cpf_pes = '{0}'", Replace(cpf, "'", "''")))

            Return builder.ToString()

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Maps the query result to a label. No rows gives "Incluir empréstimo" and exactly one row is
    ''' decided by RetornarModoAlteracaoEmprestimo. With several rows, ConsultarEmprestimosAtivos
    ''' narrows them for the competencia: none gives include, one active loan is decided after
    ''' filtering to its key, and more than one gives "Empréstimo duplicado".
    ''' </summary>
    Public Function PreencherColunaAcoes(ByVal cpf As String, ByVal matricula As String, ByVal contrato As String, ByVal instituicao As String, ByVal dataFim As Date, ByVal competencia As Date) As String

        Dim sql As New StringBuilder()
        Dim repositorio As New Repositorio.EmprestimoFunc()

        Try
            repositorio.loadDefaultView(ConsultaDaColunaAcoes(cpf, matricula, contrato, instituicao))

            If repositorio.RowCount = 0 Then
                Return "Incluir empréstimo"
            ElseIf repositorio.RowCount > 1 Then
                Dim empresimosAtivos As List(Of (NumCapRH As String, NumEmprestimo As String, CodProvDesc As String)) = ConsultarEmprestimosAtivos(repositorio, competencia)

                Select Case empresimosAtivos.Count
                    Case 0
                        Return "Incluir empréstimo"
                    Case 1
                        ' Restricts the view to the single active loan's key (employee, loan
                        ' number, rubric), so the mode decision reads that loan's row rather than
                        ' the first row of the whole result.
                        repositorio.DefaultView.Filter = String.Format("NumCapRH_timo = {0} AND Num_timo = {1} AND CodProvDesc_timo = {2}", empresimosAtivos(0).NumCapRH, empresimosAtivos(0).NumEmprestimo, empresimosAtivos(0).CodProvDesc)

                        If Not repositorio.DefaultView.EOF Then
                            Return RetornarModoAlteracaoEmprestimo(repositorio, dataFim)
                        Else
                            ' Reached when the filter built from the active-loan key matches no
                            ' row in the loaded view.
                            Return "Ação não identificada"
                        End If
                    Case Else
                        Return "Empréstimo duplicado"
                End Select
            Else
                Return RetornarModoAlteracaoEmprestimo(repositorio, dataFim)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' A null NumCapRH means the left join found no paid installment, so the whole loan can still
    ''' be updated. Otherwise, the stored end date is compared with dataFim by year and month only:
    ''' the same month gives "Atualizar parcelas" and any other month gives "Recriar empréstimo".
    ''' </summary>
    Private Function RetornarModoAlteracaoEmprestimo(ByVal repositorio As Repositorio.EmprestimoFunc, ByVal dataFim As Date) As String

        Dim dataFimEmprestimo As Date

        Try
            If repositorio.IsColumnNull("NumCapRH") Then
                Return "Atualizar empréstimo"
            End If

            ' The column value is assigned to a Date through late-bound conversion, which Option
            ' Strict Off allows.
            dataFimEmprestimo = repositorio.GetColumn("DataFim_timo")

            If Year(dataFimEmprestimo) = Year(dataFim) AndAlso Month(dataFimEmprestimo) = Month(dataFim) Then
                Return "Atualizar parcelas"
            Else
                Return "Recriar empréstimo"
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
