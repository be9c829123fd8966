' Validates and looks up employee loans (EmprestimoFunc) in the payroll module.
' ValidarGravacaoEmprestimo runs ordered checks before a loan is saved and stops at the first
' failure; each failure sets Sucesso False and adds a message to a ResultadoExecucao. On changes,
' it also calls ValidarParcelasPagas, which totals the paid installments through the
' cursor-scanning helpers, and ValidarEventosESocial. ValidarExclusaoEmprestimo and
' ValidarExclusaoParcelaEmprestimo instead collect every blocking reason before returning. They
' rely on VerificarParcelaCalculada and VerificarArquivoBancario, which load rows by SQL.
Imports System.Text
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Interfaces.Infra
Imports Talledex.UAU.Pessoas.Services
Imports Talledex.UAU.Repositorio

Partial Public Class GerEmprestimoFunc

#Region "Operações Privadas"

    ''' <summary>
    ''' Sums Valor_MovF over the rows whose movement rubric (CodProvDesc_MovF) equals the loan's
    ''' principal rubric (CodProvDesc_timo), so only principal payments count. For example, rows of
    ''' 100, 100 and an interest row of 20 give 200.
    ''' </summary>
    Private Function CalcularValorParcelasPagas(repEmprestimoFunc As EmprestimoFunc)

        Try
            Dim vlrPagamento As Double = 0

            ' The cursor is rewound first because the same repository is scanned in turn by this
            ' method, CalcularValorJurosParcelasPagas and CalcularQtdeParcelasPagas, and each scan
            ' leaves it at EOF. With no rows, EOF is already true, the loop is skipped and 0 is
            ' returned.
            If repEmprestimoFunc.RowCount > 0 Then
                repEmprestimoFunc.DefaultView.MoveFirst()
            End If

            Do While Not repEmprestimoFunc.DefaultView.EOF

                If repEmprestimoFunc.DefaultView.Fields("CodProvDesc_timo").Value = repEmprestimoFunc.DefaultView.Fields("CodProvDesc_MovF").Value Then
                    vlrPagamento += repEmprestimoFunc.DefaultView.Fields("Valor_MovF").Value
                End If

                repEmprestimoFunc.DefaultView.MoveNext()
            Loop

            Return vlrPagamento

        Catch ex As Exception
            ' Rethrows the original exception unchanged, so callers get the original stack; the
            ' same pattern is used by every method here.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Counts the same principal-rubric rows that CalcularValorParcelasPagas sums. Interest rows
    ''' are not counted, so the result is the number of principal installments paid.
    ''' </summary>
    Private Function CalcularQtdeParcelasPagas(repEmprestimoFunc As EmprestimoFunc)

        Try
            Dim qtdeParcelasPagas As Integer = 0

            ' Rewinds the shared cursor, which an earlier scan may have left at EOF; with zero
            ' rows the count stays 0.
            If repEmprestimoFunc.RowCount > 0 Then
                repEmprestimoFunc.DefaultView.MoveFirst()
            End If

            Do While Not repEmprestimoFunc.DefaultView.EOF

                If repEmprestimoFunc.DefaultView.Fields("CodProvDesc_timo").Value = repEmprestimoFunc.DefaultView.Fields("CodProvDesc_MovF").Value Then
                    qtdeParcelasPagas += 1
                End If

                repEmprestimoFunc.DefaultView.MoveNext()
            Loop

            Return qtdeParcelasPagas

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums Valor_MovF over rows whose movement rubric equals the loan's interest rubric
    ''' (CodProvDescAcresc_timo). When the loan has no interest rubric, the null check skips every
    ''' row and the result is 0.
    ''' </summary>
    Private Function CalcularValorJurosParcelasPagas(infoEmprestimo As EmprestimoFuncInfo, repEmprestimoFunc As EmprestimoFunc)

        Try
            Dim vlrPagamento As Double = 0

            If repEmprestimoFunc.RowCount > 0 Then
                repEmprestimoFunc.DefaultView.MoveFirst()
            End If

            Do While Not repEmprestimoFunc.DefaultView.EOF

                ' The null test is on the loan info, not the row, so it gives the same answer for
                ' every row. It keeps a null interest rubric from being compared with the row
                ' value.
                If Not infoEmprestimo.IsColumnNull(infoEmprestimo.ColumnNames.CodProvDescAcresc_timo) Then
                    If repEmprestimoFunc.DefaultView.Fields("CodProvDescAcresc_timo").Value = repEmprestimoFunc.DefaultView.Fields("CodProvDesc_MovF").Value Then
                        vlrPagamento += repEmprestimoFunc.DefaultView.Fields("Valor_MovF").Value
                    End If
                End If

                repEmprestimoFunc.DefaultView.MoveNext()
            Loop

            Return vlrPagamento

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Blocks a renegotiation when nothing is left to pay or when the new installment count does
    ''' not exceed the installments already paid. With no paid rows, it succeeds at once.
    ''' </summary>
    Private Function ValidarParcelasPagas(infoEmprestimo As EmprestimoFuncInfo, repEmprestimoFuncParcPaga As EmprestimoFunc) As ResultadoExecucao
        Const MSG_13 = "O empréstimo já está quitado, portanto não é possível renegociá-lo."
        Const MSG_14 = "O número de parcelas informado deve ser maior que a quantidade de parcelas já pagas."
        Dim resultadoExec As New ResultadoExecucao

        Try
            resultadoExec.Sucesso = True

            If repEmprestimoFuncParcPaga.RowCount <= 0 Then Return resultadoExec

            Dim valorTotalParcelasPagas As Double
            Dim valorTotalJurosParcelasPagas As Double
            Dim quantidadeParcelasPagas As Integer
            Dim valorTotalJuros As Double
            ' numParcelas and the totals come from the loan as submitted, so the installment check
            ' compares the new count against the history already paid.
            Dim numParcelas As Integer = infoEmprestimo.QtdeParc_timo
            Dim valorTotalEmprestimo As Double = infoEmprestimo.ValorCobr_timo

            Dim valorTotalParcela As Double

            ' For type 2, the whole charged amount (ValorCobr_timo) is treated as principal and
            ' interest is ignored. For other types, principal is Valor_timo and interest is the
            ' difference. For example, 1200 charged on 1000 lent gives 200 interest.
            If infoEmprestimo.Tipo_timo = 2 Then
                valorTotalParcela = infoEmprestimo.ValorCobr_timo
            Else
                valorTotalParcela = infoEmprestimo.Valor_timo
                valorTotalJuros = valorTotalEmprestimo - valorTotalParcela
            End If

            valorTotalParcelasPagas = CalcularValorParcelasPagas(repEmprestimoFuncParcPaga)
            valorTotalJurosParcelasPagas = CalcularValorJurosParcelasPagas(infoEmprestimo, repEmprestimoFuncParcPaga)
            quantidadeParcelasPagas = CalcularQtdeParcelasPagas(repEmprestimoFuncParcPaga)

            ' Remaining balance is what is still owed. For example, with principal 1000 and
            ' interest 200, if paid principal rows total 1000 and paid interest rows total 200,
            ' both remainders are 0 and the loan counts as settled.
            valorTotalParcela = valorTotalParcela - valorTotalParcelasPagas
            valorTotalJuros = IIf(infoEmprestimo.Tipo_timo = 2, 0, valorTotalJuros - valorTotalJurosParcelasPagas)

            ' Each part is rounded to 2 decimals before adding, so floating-point residue such as
            ' 0.0000001 left from the sums does not hide a settled loan.
            If MetodosGerais.ArredN(valorTotalParcela, 2) + MetodosGerais.ArredN(valorTotalJuros, 2) = 0 Then
                resultadoExec.AddMensagem(MSG_13)
                resultadoExec.Sucesso = False
                Return resultadoExec
            End If

            ' For example, a new count of 10 with 10 principal installments paid leaves 0, which
            ' triggers MSG_14; a count of 12 leaves 2 and passes.
            numParcelas = numParcelas - quantidadeParcelasPagas

            If numParcelas <= 0 Then
                resultadoExec.AddMensagem(MSG_14)
                resultadoExec.Sucesso = False
                Return resultadoExec
            End If

            Return resultadoExec

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums Valor_MovF of rows for the given rubric whose NumMovF_EmpFunc is below numMovFunc. It
    ''' does this by filtering the repository's DefaultView rather than testing each row in code.
    ''' </summary>
    Private Function CalcularValorParcelasNaoPagasAnterior(repEmprestimoFuncParcPaga As EmprestimoFunc, numMovFunc As Integer, rubrica As Integer)

        Try
            Dim vlrPagamento As Double = 0

            If repEmprestimoFuncParcPaga.RowCount > 0 Then
                ' The filter is built by formatting the two integers straight into the expression.
                ' The view's cursor is then walked from its current position to EOF.
                repEmprestimoFuncParcPaga.DefaultView.Filter = String.Format("CodProvDesc_MovF = {0} AND NumMovF_EmpFunc < {1}", rubrica, numMovFunc)

                Do While Not repEmprestimoFuncParcPaga.DefaultView.EOF
                    vlrPagamento += repEmprestimoFuncParcPaga.DefaultView.Fields("Valor_MovF").Value
                    repEmprestimoFuncParcPaga.DefaultView.MoveNext()
                Loop

                ' Clears the filter set on the repository so later scans see all rows again; this
                ' only runs when the repository had rows.
                repEmprestimoFuncParcPaga.Filter = ""
            End If

            Return vlrPagamento

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rejects changing or deleting a type-2 loan when eSocial events S-1200, S-2299 or S-2399 are
    ''' pending or confirmed and active for the employee in the loan's period. Other types always
    ''' succeed here.
    ''' </summary>
    Public Function ValidarEventosESocial(infoEmprestimo As EmprestimoFuncInfo, empresa As Integer, infoEmprestimoOriginal As EmprestimoFuncInfo) As ResultadoExecucao
        Const MSG_03 = "Existe um evento {0} - {1} com situação de {2} no mês {3}."
        Const MSG_21 = "É necessário retificar o evento ao alterar ou excluir um empréstimo do tipo eConsignado."

        Dim resultadoExec As New ResultadoExecucao
        ' eventoMesSituacao receives, from the eSocial manager, a string that is empty when no
        ' event is found. Otherwise the code splits it on a colon.
        Dim genErroEvento As New GerESocialEventos
        Dim eventoMesSituacao As String
        Dim listaEventos As New List(Of String())

        Try
            resultadoExec.Sucesso = True

            If infoEmprestimo.Tipo_timo = 2 Then
                listaEventos.Add(New String() {TipoEvento.EnumeradorEventosEsocial.S1200.Codigo, TipoEvento.EnumeradorEventosEsocial.S1200.Descricao})
                listaEventos.Add(New String() {TipoEvento.EnumeradorEventosEsocial.S2299.Codigo, TipoEvento.EnumeradorEventosEsocial.S2299.Descricao})
                listaEventos.Add(New String() {TipoEvento.EnumeradorEventosEsocial.S2399.Codigo, TipoEvento.EnumeradorEventosEsocial.S2399.Descricao})

                For Each evento In listaEventos
                    Dim codigoEvento = evento(0)
                    Dim descricaoEvento = evento(1)

                    If infoEmprestimo.Tipo_timo = 2 Then
                        ' For type 2, the check uses the installment start date
                        ' (DataInicioParc_timo). The new period is checked first; only if it finds
                        ' nothing is the original loan's period checked, so moving the dates does
                        ' not bypass events in the old period.
                        eventoMesSituacao = genErroEvento.VerificarEventosPendentesEConfirmadosAtivosPorEmpresaTipoEID(empresa, codigoEvento, infoEmprestimo.NumCapRH_timo, infoEmprestimo.DataInicioParc_timo, infoEmprestimo.DataFim_timo)

                        If String.IsNullOrEmpty(eventoMesSituacao) Then
                            eventoMesSituacao = genErroEvento.VerificarEventosPendentesEConfirmadosAtivosPorEmpresaTipoEID(empresa, codigoEvento, infoEmprestimo.NumCapRH_timo, infoEmprestimoOriginal.DataInicioParc_timo, infoEmprestimoOriginal.DataFim_timo)
                        End If
                    Else
                        eventoMesSituacao = genErroEvento.VerificarEventosPendentesEConfirmadosAtivosPorEmpresaTipoEID(empresa, codigoEvento, infoEmprestimo.NumCapRH_timo, infoEmprestimo.DataInicio_timo, infoEmprestimo.DataFim_timo)

                        If String.IsNullOrEmpty(eventoMesSituacao) Then
                            eventoMesSituacao = genErroEvento.VerificarEventosPendentesEConfirmadosAtivosPorEmpresaTipoEID(empresa, codigoEvento, infoEmprestimo.NumCapRH_timo, infoEmprestimoOriginal.DataInicio_timo, infoEmprestimoOriginal.DataFim_timo)
                        End If
                    End If

                    If Not String.IsNullOrEmpty(eventoMesSituacao) Then
                        ' The first part of the split is used as the month and the second as the
                        ' situation in MSG_03. MSG_21 is then added as a second message.
                        Dim array As String() = eventoMesSituacao.Split(New Char() {":"c})

                        resultadoExec.AddMensagem(String.Format(MSG_03, codigoEvento, descricaoEvento, array(1), array(0)))
                        resultadoExec.AddMensagem(MSG_21)
                        resultadoExec.Sucesso = False
                        ' Stops at the first event that has a match, so at most one event is
                        ' reported even if several have matches.
                        Exit For
                    End If
                Next
            End If

            Return resultadoExec

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates a loan before it is inserted or changed. Checks run in a fixed order: permission,
    ''' fields, type-2 category, employee, existing payroll calculation, rubric setup and existing
    ''' movements. On changes, immutable fields, paid installments and eSocial events are checked
    ''' last. The first failure returns immediately.
    ''' </summary>
    Private Function ValidarGravacaoEmprestimo(infoEmprestimo As EmprestimoFuncInfo, inclusao As Boolean, infoEmprestimoOrig As EmprestimoFuncInfo, repEmprestimoFuncParcPaga As EmprestimoFunc) As ResultadoExecucao
        Const MSG_03 = "Existe cálculo de folha mensal referente aos meses deste empréstimo."
        Const MSG_04 = "A rubrica de desconto de empréstimo [{0}] não está personalizada para a empresa [{1}]."
        Const MSG_05 = "Não é possível alterar o tipo de empréstimo para uma data de mês já fechado na folha."
        Const MSG_06 = "Para a rubrica de desconto de empréstimo já existe lançamento em movimentação fixa ou movimentação mensal, para os meses deste empréstimo."
        Const MSG_07 = "A rubrica de desconto de juros [{0}] não está personalizada para a empresa [{1}] e/ou funcionário de código [{2}]."
        Const MSG_08 = "Para a rubrica de desconto de juros do empréstimo já existe lançamento em movimentação fixa ou movimentação mensal, para os meses deste empréstimo."
        Const MSG_09 = "A rubrica de desconto de empréstimo não pode ser alterada."
        Const MSG_10 = "A rubrica de desconto de juros do empréstimo não pode ser alterada."
        Const MSG_18 = "Já existe processo de pagamento gerado para este empréstimo, portanto não é possível alterar o seu tipo."

        ' These names are placed in CampoValidado on some failures, so the caller can tell which
        ' field the failure is about.
        Const CampoValidadoDataInicioParc As String = "DataInicioParc"
        Const CampoValidadoTipo As String = "Tipo"
        Const CampoValidadoCodProvDesc As String = "CodProvDesc"
        Const CampoValidadoCodProvDescAcresc As String = "CodProvDescAcresc"
        Dim resultadoExec As New ResultadoExecucao
        Dim permissao As New Seguranca.ValidadePermissao
        Dim genPermissoes As New GerPermissoes
        Dim validadePermissao As New Seguranca.ValidadePermissao
        Dim permissaoAcao As EnumPermissaoUAU = Nothing
        Dim genCalcFolha As New GerCalculoFolha
        Dim existeCalculoFolha As Boolean
        Dim genMovF As New GerMovFunc
        Dim repCapacitacao As New CapacitacaoRH
        Dim genCapacitacao As New GerCapacitacao
        Dim genEmpresa As New GerEmpresas
        Dim genProvDesc As New GerProventoDesconto
        Dim empresa As Integer
        Dim mesFechado As Date

        Try
            resultadoExec.Sucesso = True
            resultadoExec.LimparMensagem()

            With infoEmprestimo

                ' The permission checked depends on the operation: inclusion for new loans,
                ' alteration otherwise. UsrCad_timo is the user whose permission is validated.
                If inclusao = True Then
                    permissaoAcao = EnumPermissaoUAU.Inclusao
                Else
                    permissaoAcao = EnumPermissaoUAU.Alteracao
                End If

                ' resultadoExec is replaced by each sub-validation's result, so a message from an
                ' earlier passing step is not carried forward.
                resultadoExec = ValidarPermissaoEmprestimo(.UsrCad_timo, permissaoAcao)

                If resultadoExec.Sucesso = False Then Return resultadoExec

                resultadoExec = ValidarCamposEmprestimo(infoEmprestimo)

                If resultadoExec.Sucesso = False Then Return resultadoExec

                If .Tipo_timo = 2 Then
                    resultadoExec = ValidarCategoriaEmprestimoeConsignado(CStr(.NumCapRH_timo))

                    If resultadoExec.Sucesso = False Then Return resultadoExec
                End If

                ' If the employee record is not found, empresa stays 0, mesFechado keeps the Date
                ' default and ValidarFuncionario is skipped. Later checks still run with those
                ' values.
                repCapacitacao = genCapacitacao.ConsultarCapacitacaoRHPelaChave(infoEmprestimo.NumCapRH_timo)

                If repCapacitacao.RowCount > 0 Then
                    empresa = repCapacitacao.Empresa_CapRH
                    mesFechado = genEmpresa.RetornaMesFechado(empresa)

                    resultadoExec = ValidarFuncionario(infoEmprestimo, repCapacitacao, mesFechado)

                    If resultadoExec.Sucesso = False Then Return resultadoExec
                End If

                ' The first-installment date passes through RetornaInicioFimMes with InicioMes
                ' before the payroll and movement period checks use it, with DataFim_timo as the
                ' end of the range.
                Dim dataInicioParcelas = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, .DataInicioParc_timo)

                existeCalculoFolha = genCalcFolha.VerificarExistenciaCalculoMensalECalculoPorFuncionario(dataInicioParcelas, .DataFim_timo, .NumCapRH_timo)

                If existeCalculoFolha = True Then
                    resultadoExec.AddMensagem(MSG_03)
                    resultadoExec.Sucesso = False
                    resultadoExec.CampoValidado = CampoValidadoDataInicioParc

                    Return resultadoExec
                End If

                If Not genProvDesc.ValidaProvDescPorCodigoPorEmpresaPorNumeroCapRH(.CodProvDesc_timo, empresa, .NumCapRH_timo) Then
                    resultadoExec.AddMensagem(String.Format(MSG_04, .CodProvDesc_timo, empresa))
                    resultadoExec.Sucesso = False
                    Return resultadoExec
                End If

                ' Num_timo and the inclusion flag are passed along, so the movement check can
                ' handle this loan's own entries differently from those of other sources.
                If genMovF.ValidaSeExisteProvDescLancadoPeriodo(inclusao, .NumCapRH_timo, .CodProvDesc_timo, dataInicioParcelas, .DataFim_timo, .Num_timo) Then
                    resultadoExec.AddMensagem(MSG_06)
                    resultadoExec.Sucesso = False
                    Return resultadoExec
                End If

                ' The interest rubric is validated only when it is present and positive; a null or
                ' 0 value skips both interest checks.
                If Not .IsColumnNull(.ColumnNames.CodProvDescAcresc_timo) AndAlso .CodProvDescAcresc_timo > 0 Then
                    If Not genProvDesc.ValidaProvDescPorCodigoPorEmpresaPorNumeroCapRH(.CodProvDescAcresc_timo, empresa, .NumCapRH_timo) Then
                        resultadoExec.AddMensagem(String.Format(MSG_07, .CodProvDescAcresc_timo, empresa, repCapacitacao.CodPes_CapRH))
                        resultadoExec.Sucesso = False
                        Return resultadoExec
                    End If

                    If genMovF.ValidaSeExisteProvDescLancadoPeriodo(inclusao, .NumCapRH_timo, .CodProvDescAcresc_timo, dataInicioParcelas, .DataFim_timo, .Num_timo) Then
                        resultadoExec.AddMensagem(MSG_08)
                        resultadoExec.Sucesso = False
                        Return resultadoExec
                    End If
                End If

                If inclusao = False Then

                    ' A type change is refused when the loan's start date falls on or before the
                    ' company's closed month. A change away from type 0 is also refused when a
                    ' payment process already exists for the original rubric.
                    If .Tipo_timo <> infoEmprestimoOrig.Tipo_timo Then
                        If .DataInicio_timo <= mesFechado Then
                            resultadoExec.AddMensagem(MSG_05)
                            resultadoExec.Sucesso = False
                            resultadoExec.CampoValidado = CampoValidadoTipo
                            Return resultadoExec
                        Else
                            If infoEmprestimoOrig.Tipo_timo = 0 Then
                                Dim existeProcPag As Boolean = ValidarSeExisteProcessoGeradoEmprestimo(.NumCapRH_timo, .Num_timo, infoEmprestimoOrig.CodProvDesc_timo)
                                If existeProcPag Then
                                    resultadoExec.AddMensagem(MSG_18)
                                    resultadoExec.Sucesso = False
                                    Return resultadoExec
                                End If

                            End If
                        End If
                    End If

                    ' The principal rubric cannot be changed once the loan exists.
                    If .CodProvDesc_timo <> infoEmprestimoOrig.CodProvDesc_timo Then
                        resultadoExec.AddMensagem(MSG_09)
                        resultadoExec.Sucesso = False
                        resultadoExec.CampoValidado = CampoValidadoCodProvDesc
                        Return resultadoExec
                    End If

                    ' Refuses any change to the interest rubric: adding one where the original had
                    ' none, removing one the original had, or replacing one value with another.
                    ' Null on both sides, or equal values, passes.
                    If (.IsColumnNull(.ColumnNames.CodProvDescAcresc_timo) And Not infoEmprestimoOrig.IsColumnNull(infoEmprestimoOrig.ColumnNames.CodProvDescAcresc_timo)) OrElse
                       (Not .IsColumnNull(.ColumnNames.CodProvDescAcresc_timo) And infoEmprestimoOrig.IsColumnNull(infoEmprestimoOrig.ColumnNames.CodProvDescAcresc_timo)) OrElse
                       ((Not .IsColumnNull(.ColumnNames.CodProvDescAcresc_timo) And Not infoEmprestimoOrig.IsColumnNull(infoEmprestimoOrig.ColumnNames.CodProvDescAcresc_timo)) AndAlso
                        .CodProvDescAcresc_timo <> infoEmprestimoOrig.CodProvDescAcresc_timo) Then

                        resultadoExec.AddMensagem(MSG_10)
                        resultadoExec.Sucesso = False
                        resultadoExec.CampoValidado = CampoValidadoCodProvDescAcresc
                        Return resultadoExec
                    End If


                    ' Paid-installment and eSocial checks run only on changes, after the
                    ' structural checks have passed. repEmprestimoFuncParcPaga must already hold
                    ' the paid movement rows of this loan.
                    resultadoExec = ValidarParcelasPagas(infoEmprestimo, repEmprestimoFuncParcPaga)

                    If resultadoExec.Sucesso = False Then Return resultadoExec

                    resultadoExec = ValidarEventosESocial(infoEmprestimo, empresa, infoEmprestimoOrig)

                    If resultadoExec.Sucesso = False Then Return resultadoExec

                End If

            End With


            Return resultadoExec

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the rows returned by the payroll manager's paid-installment query for this loan.
    ''' Without a month, it returns True when any row exists. With a month, it returns True only
    ''' when a row's MesMov_MovF equals that month.
    ''' </summary>
    Private Function VerificarParcelaCalculada(infoEmprestimo As EmprestimoFuncInfo, Optional mesParcela As Date? = Nothing) As Boolean
        Try
            Dim repEmprestimoFuncGer As New EmprestimoFunc
            Dim genCalcFolha As New GerCalculoFolha
            Dim sqlEmprestimoFuncGer As String

            sqlEmprestimoFuncGer = genCalcFolha.BuscarParcelasPagasEmprestimo(infoEmprestimo.NumCapRH_timo, infoEmprestimo.CodProvDesc_timo, infoEmprestimo.Num_timo)

            repEmprestimoFuncGer.LoadFromSql(sqlEmprestimoFuncGer)

            If mesParcela.HasValue Then

                ' Walks the loaded rows by index while advancing the repository cursor. The
                ' current row's MesMov_MovF is compared with the requested month, and the first
                ' match returns True.
                For row As Integer = 0 To repEmprestimoFuncGer.RowCount - 1
                    If repEmprestimoFuncGer.GetColumn("MesMov_MovF") = mesParcela Then
                        Return True
                    End If
                    repEmprestimoFuncGer.MoveNext()
                Next

                Return False
            End If

            If repEmprestimoFuncGer.RowCount > 0 Then Return True

            Return False

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the loan is linked through EmprestimoPgtoBco to a PgtoFuncBanco record,
    ''' that is, when a bank payment file has been generated for it. The three loan key values are
    ''' formatted into the SQL text.
    ''' </summary>
    Private Function VerificarArquivoBancario(infoEmprestimo As EmprestimoFuncInfo) As Boolean
        Try
            Dim repEmprestimoFunc As New EmprestimoFunc
            Dim sql As New StringBuilder
            sql.AppendLine(String.Format(" SELECT 1
                                FROM EmprestimoFunc
                                INNER JOIN EmprestimoPgtoBco
                                    ON EmprestimoPgtoBco.NumTimo_TimoPgto = EmprestimoFunc.Num_timo
                                    AND EmprestimoPgtoBco.NumCapRH_TimoPgto = EmprestimoFunc.NumCapRH_timo
                                    AND EmprestimoPgtoBco.CodProvDesc_TimoPgto = EmprestimoFunc.CodProvDesc_timo
                                INNER JOIN PgtoFuncBanco
                                    ON PgtoFuncBanco.NumCapRH_Pgto = EmprestimoPgtoBco.NumCapRH_TimoPgto
                                    AND PgtoFuncBanco.Num_Pgto = EmprestimoPgtoBco.NumPgto_TimoPgto
                                WHERE NumCapRH_timo = {0}
                                    AND Num_timo = {1}
                                    AND CodProvDesc_timo = {2}", infoEmprestimo.NumCapRH_timo, infoEmprestimo.Num_timo, infoEmprestimo.CodProvDesc_timo))

            repEmprestimoFunc.LoadFromSql(sql.ToString)

            If repEmprestimoFunc.RowCount > 0 Then Return True

            Return False

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Collects every reason that blocks deleting the loan instead of stopping at the first. The
    ''' first two messages are a title and a blank separator, and they are removed when nothing
    ''' fails.
    ''' </summary>
    Private Function ValidarExclusaoEmprestimo(infoEmprestimoFunc As EmprestimoFuncInfo) As ResultadoExecucao
        Dim resultadoExec As New ResultadoExecucao
        Dim repCapacitacao As CapacitacaoRH
        Dim genObras As New GerObras
        Dim genCapacitacao As New GerCapacitacao
        Dim genEmpresa As New GerEmpresas
        Dim mesFechado As Date

        Try
            resultadoExec.Sucesso = True

            ' The employee record supplies the company and the obra used by the closed-month
            ' checks. This method reads its fields without first checking RowCount.
            repCapacitacao = genCapacitacao.ConsultarCapacitacaoRHPelaChave(infoEmprestimoFunc.NumCapRH_timo)

            resultadoExec.AddMensagem("Exclusão não realizada!")
            resultadoExec.AddMensagem(" ")

            mesFechado = genEmpresa.RetornaMesFechado(repCapacitacao.Empresa_CapRH)

            ' A loan that starts on or before the company's closed month cannot be deleted. The
            ' same test is applied to the obra's closed month in the next check.
            If infoEmprestimoFunc.DataInicio_timo <= mesFechado Then
                resultadoExec.AddMensagem(" - Empréstimo em período de folha fechado.")
                resultadoExec.Sucesso = False
            End If
            If genObras.ValidaSeObraEstaNoMesFechado(repCapacitacao.Empresa_CapRH, repCapacitacao.Obra_CapRH, infoEmprestimoFunc.DataInicio_timo) Then
                resultadoExec.AddMensagem(" - Empréstimo em período com obra fechada.")
                resultadoExec.Sucesso = False
            End If
            If VerificarParcelaCalculada(infoEmprestimoFunc) Then
                resultadoExec.Sucesso = False
                resultadoExec.AddMensagem(" - Empréstimo com parcela(s) calculada(s).")
            End If

            ' The bank-file check runs only for type 0. AndAlso skips the query for other types.
            If infoEmprestimoFunc.Tipo_timo = 0 AndAlso VerificarArquivoBancario(infoEmprestimoFunc) Then
                resultadoExec.Sucesso = False
                resultadoExec.AddMensagem(" - Empréstimo com arquivo de pagamento bancário gerado no financeiro.")
            End If

            ' On success the title and separator are cleared, so the caller gets an empty message
            ' list. On failure the caller gets the title followed by each reason.
            If resultadoExec.Sucesso Then resultadoExec.LimparMensagem()

            Return resultadoExec

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same rules as ValidarExclusaoEmprestimo, applied to one installment month: the closed-month,
    ''' obra and calculation checks use mesParcela instead of the loan start date. The bank-file
    ''' check still looks at the loan as a whole.
    ''' </summary>
    Private Function ValidarExclusaoParcelaEmprestimo(infoEmprestimoFunc As EmprestimoFuncInfo, mesParcela As Date) As ResultadoExecucao
        Dim resultadoExec As New ResultadoExecucao
        Dim repCapacitacao As CapacitacaoRH
        Dim genObras As New GerObras
        Dim genCapacitacao As New GerCapacitacao
        Dim genEmpresa As New GerEmpresas
        Dim mesFechado As Date

        Try
            resultadoExec.Sucesso = True

            repCapacitacao = genCapacitacao.ConsultarCapacitacaoRHPelaChave(infoEmprestimoFunc.NumCapRH_timo)

            resultadoExec.AddMensagem("Exclusão não realizada!")
            resultadoExec.AddMensagem(" ")

            mesFechado = genEmpresa.RetornaMesFechado(repCapacitacao.Empresa_CapRH)

            If mesParcela <= mesFechado Then
                resultadoExec.AddMensagem(" - Parcela em período de folha fechado.")
                resultadoExec.Sucesso = False
            End If
            If genObras.ValidaSeObraEstaNoMesFechado(repCapacitacao.Empresa_CapRH, repCapacitacao.Obra_CapRH, mesParcela) Then
                resultadoExec.AddMensagem(" - Parcela em período com obra fechada.")
                resultadoExec.Sucesso = False
            End If
            ' Passing mesParcela limits the calculation check to that month, so installments
            ' calculated in other months do not block this one.
            If VerificarParcelaCalculada(infoEmprestimoFunc, mesParcela) Then
                resultadoExec.Sucesso = False
                resultadoExec.AddMensagem(" - Parcela já foi calculada.")
            End If

            If infoEmprestimoFunc.Tipo_timo = 0 AndAlso VerificarArquivoBancario(infoEmprestimoFunc) Then
                resultadoExec.Sucesso = False
                resultadoExec.AddMensagem(" - Empréstimo com arquivo de pagamento bancário gerado no financeiro.")
            End If

            If resultadoExec.Sucesso Then resultadoExec.LimparMensagem()

            Return resultadoExec

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every loan row with the given Num_timo. Num_timo alone may match several rows when the
    ''' other key fields differ.
    ''' </summary>
    Public Function ConsultarEmprestimoFuncPorCodigo(numEmprestimo As Integer) As EmprestimoFunc
        Dim rep As EmprestimoFunc = New EmprestimoFunc

        Try

            rep.Where.Num_timo.Value = numEmprestimo
            rep.Query.Load("AND")

            Return rep
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads by the full key used elsewhere in this class (Num_timo, NumCapRH_timo and
    ''' CodProvDesc_timo), with the conditions joined by AND.
    ''' </summary>
    Public Function ConsultarEmprestimoFuncPorChave(numEmprestimo As Integer, numCapacitacao As Integer, codProvDesc As Integer) As EmprestimoFunc
        Dim rep As EmprestimoFunc = New EmprestimoFunc

        Try

            rep.Where.Num_timo.Value = numEmprestimo
            rep.Where.NumCapRH_timo.Value = numCapacitacao
            rep.Where.CodProvDesc_timo.Value = codProvDesc
            rep.Query.Load("AND")

            Return rep
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
