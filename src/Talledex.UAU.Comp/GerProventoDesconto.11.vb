' Part of the GerProventoDesconto class for earnings/deductions items: it records the
' general-settings history of per-employee items, compares allocation values between history rows,
' copies catalogue items onto one employee or back into the general catalogue, and validates
' items. The copy methods loop over the DefaultView of a ProvDesc entity inside the per-thread
' TransactionMgr, saving each item and writing a before/after log for it.
' ValidarConsistenciaProventoDesconto stores every problem it finds in the shared field
' _inconsistenciasGeradas, so GetInconsistenciaTela only returns those entries after a validation
' run. The two period validators build a DTOValidacaoTabelasESocial and pass it to
' GerESocialEventos.PeriodoValidade with the S1010 event code.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerProventoDesconto

#Region "Históricos Configurações Gerais"
    ''' <summary>
    ''' Insert-or-update on the per-employee history of type ConfiguracoesGerais: the result is
    ''' whatever the chosen Alterar/Inserir call returns, so the initial Sucesso False only shows if
    ''' neither branch runs.
    ''' </summary>
    Private Function GravarHistoricoProvDescFuncionarioConfigGerais(ByVal proventoDesconto As ProvDescFuncInfo, ByVal mesAberto As Date, ByVal usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim HistInfo As New Repositorio.HistoricoProvDescFunc

            resultado.Sucesso = False
            ' The history is looked up by item code, company, employee number and history type,
            ' and the result is cast to BusinessEntity to read RowCount; any existing row, even
            ' more than one, selects the update path.
            If CType(ConsultarHistProvDescFuncPorProvDescETipoHistorico(proventoDesconto.CodProvDesc_PDFunc, proventoDesconto.CodEmp_PDFunc, proventoDesconto.NumCapRH_PDFunc, GerProventoDesconto.TipoHistorico.ConfiguracoesGerais), BusinessEntity).RowCount > 0 Then
                resultado = AlterarHistoricoProvDescFuncConfigGerais(proventoDesconto, mesAberto, usuarioLogado)
            Else
                resultado = InserirHistoricoProvDescFuncConfigGerais(proventoDesconto, mesAberto, usuarioLogado)
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Verifica se o resultado a ser salvo no novo histórico é diferente do resultado salvo no último histórico
    ''' </summary>
    Private Function SeNovoHistProvDescFuncDeAlocacaoDiferenteDoAnterior(ByVal NovoHistProvDesc As HistoricoProvDescFuncInfo, _
       ByVal AnteriorHistProvDesc As HistoricoProvDescFuncInfo, _
       Optional ByVal InfoUltimoHistoricoProvDescFunc As HistoricoProvDescFuncInfo = Nothing) As Integer
        ' Returns an Integer taken from ResultadoValidaHistProvDescFunc by comparing only the two
        ' allocation columns (Alocacao_PDFunc and AlocacaoDiasTrabDesc_PDFunc) of the new,
        ' previous and optional last history rows.
        Try
            ' Each column is read into an Integer, and a null column becomes -1, so two nulls
            ' compare equal and a null never equals a stored positive value.
            Dim NovoHistoricoAlokNull As Integer
            Dim NovoHistoricoAlokDiasTrabDescNull As Integer
            Dim AlocacaoAnteriorNull As Integer
            Dim AlocacaoDiasTrabDescAnteriorNull As Integer
            Dim ValorUltimoHistoricoAlokNull As Integer
            Dim ValorUltimoHistoricoAlokDiasTrabDescNull As Integer

            If NovoHistProvDesc.IsColumnNull(NovoHistProvDesc.ColumnNames.Alocacao_PDFunc) Then NovoHistoricoAlokNull = -1 Else NovoHistoricoAlokNull = NovoHistProvDesc.Alocacao_PDFunc
            If NovoHistProvDesc.IsColumnNull(NovoHistProvDesc.ColumnNames.AlocacaoDiasTrabDesc_PDFunc) Then NovoHistoricoAlokDiasTrabDescNull = -1 Else NovoHistoricoAlokDiasTrabDescNull = NovoHistProvDesc.AlocacaoDiasTrabDesc_PDFunc

            If AnteriorHistProvDesc.IsColumnNull(AnteriorHistProvDesc.ColumnNames.Alocacao_PDFunc) Then AlocacaoAnteriorNull = -1 Else AlocacaoAnteriorNull = AnteriorHistProvDesc.Alocacao_PDFunc
            If AnteriorHistProvDesc.IsColumnNull(AnteriorHistProvDesc.ColumnNames.AlocacaoDiasTrabDesc_PDFunc) Then AlocacaoDiasTrabDescAnteriorNull = -1 Else AlocacaoDiasTrabDescAnteriorNull = AnteriorHistProvDesc.AlocacaoDiasTrabDesc_PDFunc

            ' The three-way check runs only when the last history row is supplied. Example: new,
            ' previous and last all have Alocacao 2 and a null DiasTrabDesc, so each pair is (2,
            ' -1) and the result is JaExisteHistoricoIgualAoQueSeraGravado. If the last row had
            ' Alocacao 3, control falls through to the two-way check below.
            If Not IsNothing(InfoUltimoHistoricoProvDescFunc) Then
                If InfoUltimoHistoricoProvDescFunc.IsColumnNull(InfoUltimoHistoricoProvDescFunc.ColumnNames.Alocacao_PDFunc) Then ValorUltimoHistoricoAlokNull = -1 Else ValorUltimoHistoricoAlokNull = InfoUltimoHistoricoProvDescFunc.Alocacao_PDFunc
                If InfoUltimoHistoricoProvDescFunc.IsColumnNull(InfoUltimoHistoricoProvDescFunc.ColumnNames.AlocacaoDiasTrabDesc_PDFunc) Then ValorUltimoHistoricoAlokDiasTrabDescNull = -1 Else ValorUltimoHistoricoAlokDiasTrabDescNull = InfoUltimoHistoricoProvDescFunc.AlocacaoDiasTrabDesc_PDFunc

                If (AlocacaoAnteriorNull.Equals(NovoHistoricoAlokNull) And AlocacaoAnteriorNull.Equals(ValorUltimoHistoricoAlokNull)) And (AlocacaoDiasTrabDescAnteriorNull.Equals(NovoHistoricoAlokDiasTrabDescNull) And AlocacaoDiasTrabDescAnteriorNull.Equals(ValorUltimoHistoricoAlokDiasTrabDescNull)) Then
                    Return ResultadoValidaHistProvDescFunc.JaExisteHistoricoIgualAoQueSeraGravado
                End If
            End If

            ' Only new against previous: both columns equal gives SemAlteracoes; a difference in
            ' either column gives AlocacaoVermelhaNaoEstaIgual.
            If AlocacaoAnteriorNull.Equals(NovoHistoricoAlokNull) And AlocacaoDiasTrabDescAnteriorNull.Equals(NovoHistoricoAlokDiasTrabDescNull) Then
                Return ResultadoValidaHistProvDescFunc.SemAlteracoes
            Else
                Return ResultadoValidaHistProvDescFunc.AlocacaoVermelhaNaoEstaIgual
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
#Region "Cópia de Funcionário e Geral"

    ''' <summary>
    ''' Copies each catalogue item in listaProvDesc onto one employee. Items that are refused are
    ''' skipped, and their reasons accumulate as messages in the returned result, while Sucesso ends
    ''' True once the loop finishes. A Nothing list returns Sucesso False without a message, and a
    ''' non-positive employee number returns Sucesso False with a message.
    ''' </summary>
    Public Function CopiarProvDescParaFuncionario(ByVal listaProvDesc As ProvDesc, _
                          ByVal numCapRH As Integer, _
                          ByVal codigoEmpresa As Integer, _
                          ByVal usrLogin As String, _
                          ByVal sobreescrever As Boolean, _
                          ByRef codigosProvDesc As String, _
                          ByVal dataInicio As String, _
                          ByVal mesAbertoEmpresa As Date, _
                          Optional ByVal existeTransacao As Boolean = False) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim resultadoAux As New ResultadoExecucao
        resultado.Sucesso = False
        ' The thread-wide transaction manager: when existeTransacao is True the caller owns begin,
        ' commit and rollback, and this method only reads and writes inside it.
        Dim transacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Dim info As New CapacitacaoRHInfo
        Dim gerCapacitacao As New GerCapacitacao
        Try
            If listaProvDesc Is Nothing Then
                Return resultado
            End If

            If numCapRH <= 0 Then
                resultado.Mensagem = "O Código " & numCapRH.ToString & "do funcionário é inválido!"
                Return resultado
            End If

            ' String.Contains is a substring test, so items of type "I" or "T" match this list.
            Dim tipoProvDesc As String = "I, T"

            If (listaProvDesc.RowCount > 0) Then

                Dim provDescFunc As New ProvDescFunc
                Dim infoPD As New ProvDescFuncInfo
                Dim infoPDAnt As New ProvDescInfo

                ' A transaction is begun only when the list has rows and the caller has none open.
                If Not existeTransacao Then
                    transacao.BeginTransaction()
                End If

                Try

                    ' The employee's existing items are loaded once, then filtered by code for
                    ' each catalogue item.
                    provDescFunc = ConsultarProventosDescontosFuncionarios(numCapRH, codigoEmpresa)
                    listaProvDesc.DefaultView.MoveFirst()

                    While Not listaProvDesc.DefaultView.EOF

                        Dim infoPDAux As ProvDescInfo = listaProvDesc.GetInfoData()

                        ' Items with Fixo_PD 0 and an I/T type cannot be personalised per
                        ' employee: a message is added and the item is skipped.
                        If infoPDAux.Fixo_PD = 0 AndAlso tipoProvDesc.Contains(infoPDAux.Tipo_PD) Then
                            resultado.AddMensagem(String.Format("A rubrica interna do sistema: {0} - {1} é informativo ou informativo redutor do sistema e não pode ser personalizado por funcionário", infoPDAux.CodProvDesc_PD, infoPDAux.Descricao_PD))
                            listaProvDesc.DefaultView.MoveNext()
                            Continue While
                        End If

                        ' The attachments column is cleared on the source row itself, and that
                        ' same row is converted below and later passed to the log as the new
                        ' state.
                        CType(infoPDAux, Info).SetColumnNull(infoPDAux.ColumnNames.Anexos_PD)

                        ' infoPD is reused across iterations; its runtime type tells
                        ' ConverterProvDesc to build a ProvDescFuncInfo. The employee, company and
                        ' start date are then overwritten, and CDate throws on an unparsable
                        ' dataInicio, which reaches the inner Catch and rolls back.
                        infoPD = DirectCast(ConverterProvDesc(infoPDAux, infoPD.GetType()), ProvDescFuncInfo)
                        infoPD.NumCapRH_PDFunc = numCapRH
                        infoPD.CodEmp_PDFunc = codigoEmpresa
                        infoPD.InicioValidade_PDFunc = CDate(dataInicio)

                        Dim infoCapRH As CapacitacaoRHInfo = gerCapacitacao.ConsultarCapacitacaoRHPelaChave(numCapRH).GetInfoData()

                        ' The shared resultado is passed in so validation messages pile up across
                        ' items; a failed validation skips only this item.
                        If Not ValidarDadosProvDescFunc(infoPD, codigoEmpresa, resultado, sobreescrever, True).Sucesso Then
                            listaProvDesc.DefaultView.MoveNext()
                            Continue While
                        End If

                        ' The filter is reassigned on every pass, so paths that skip an item
                        ' without clearing it do not affect the next item.
                        provDescFunc.DefaultView.Filter = "CodProvDesc_PD = " & infoPDAux.CodProvDesc_PD.ToString()

                        ' No existing record: the log gets an empty ProvDescInfo as the previous
                        ' state. Existing record with sobreescrever False: the item is skipped
                        ' without a message. With sobreescrever True: the existing row becomes the
                        ' previous state.
                        If provDescFunc.DefaultView.RecordCount <= 0 Then
                            infoPDAnt = Nothing
                            infoPDAnt = New ProvDescInfo
                        Else
                            If Not sobreescrever Then
                                provDescFunc.DefaultView.Filter = ""
                                listaProvDesc.DefaultView.MoveNext()
                                Continue While
                            End If

                            infoPDAnt = DirectCast(CType(provDescFunc, BusinessEntity).GetInfoDataCOM(infoPDAnt.GetType), ProvDescInfo)

                        End If

                        ' A failed save skips the log and the key string for this item, but the
                        ' loop goes on and the transaction is not rolled back.
                        If Not GravarProventoDescontoFuncionario(infoPD, usrLogin, mesAbertoEmpresa, False, resultado, True).Sucesso Then
                            listaProvDesc.DefaultView.MoveNext()
                            Continue While
                        End If

                        GravarLogProventoDesconto(infoPDAux, infoPDAnt, Origem.VisaoGeral, infoPD.NumCapRH_PDFunc, infoPD.CodEmp_PDFunc, usrLogin)

                        ' codigosProvDesc is ByRef and builds "code-company-employee" keys joined
                        ' by ";". Example: the caller passes an empty string, items 10 and 25 are
                        ' saved for company 1 and employee 300, and it ends as
                        ' "10-1-300;25-1-300". A non-empty input is extended, not replaced.
                        If String.IsNullOrEmpty(codigosProvDesc) Then
                            codigosProvDesc = CInt(infoPD.CodProvDesc_PDFunc) & "-" & CInt(infoPD.CodEmp_PDFunc) & "-" & infoPD.NumCapRH_PDFunc
                        Else
                            codigosProvDesc &= ";" & CInt(infoPD.CodProvDesc_PDFunc) & "-" & CInt(infoPD.CodEmp_PDFunc) & "-" & infoPD.NumCapRH_PDFunc
                        End If

                        provDescFunc.DefaultView.Filter = ""
                        listaProvDesc.DefaultView.MoveNext()
                    End While

                Catch ex As Exception
                    ' Only a transaction begun here is rolled back; the exception is always
                    ' rethrown to the caller.
                    If Not existeTransacao Then
                        transacao.RollbackTransaction()
                    End If
                    Throw
                End Try

            End If

            ' The commit happens after every item, saved or skipped, so one item's failure does
            ' not undo the others.
            If Not existeTransacao Then
                transacao.CommitTransaction()
            End If
            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Single-record save: validation runs with overwrite off, and its failing result is returned
    ''' unchanged. On success, the save gets Nothing in place of a shared message accumulator, and
    ''' its result is returned.
    ''' </summary>
    Public Function GravarProvDescFunc(ByVal infoPDNova As ProvDescFuncInfo,
                              ByVal usuarioLogado As String,
                              ByVal mesAbertoEmpresa As Date,
                              Optional ByVal blnAlteraGrid As Boolean = False,
                              Optional ByVal blnValidacoes As Boolean = True) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        resultado.Sucesso = False

        Try

            resultado = ValidarDadosProvDescFunc(infoPDNova, CInt(infoPDNova.CodEmp_PDFunc), resultado, False, False)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            resultado = GravarProventoDescontoFuncionario(infoPDNova, usuarioLogado, mesAbertoEmpresa, blnAlteraGrid, Nothing, blnValidacoes)

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies each listed item into the general catalogue inside its own transaction, which is
    ''' always begun here for a non-empty list. Each item must already exist in the catalogue by
    ''' code.
    ''' </summary>
    Public Function CopiarProvDescParaGeral(ByVal listaProvDesc As ProvDesc, ByVal usrLogin As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        resultado.Sucesso = False
        Dim resul As New ProvDesc
        Dim infoPDAnt As ProvDescInfo
        Dim transacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Try
            If listaProvDesc Is Nothing Then
                Return resultado
            End If

            If listaProvDesc.RowCount > 0 Then

                transacao.BeginTransaction()
                Try

                    listaProvDesc.DefaultView.MoveFirst()

                    While Not listaProvDesc.DefaultView.EOF

                        Dim infoPD As ProvDescInfo = listaProvDesc.GetInfoData()
                        resul = ConsultarProventosDescontosGeraisPorChave(infoPD.CodProvDesc_PD)

                        ' A code missing from the catalogue stops the loop with a message and
                        ' Sucesso False. Later items are not processed, and the copies made
                        ' before it are rolled back.
                        If resul.RowCount = 0 Then
                            resultado.AddMensagem("Não foi encontrado o provento/desconto " & infoPD.CodProvDesc_PD.ToString)
                            transacao.RollbackTransaction()
                            Return resultado
                        End If
                        ' The catalogue row read before GravarProventoDescontoGeral runs is the
                        ' previous state for the log, so the log can compare the row before and
                        ' after the copy.
                        infoPDAnt = resul.GetInfoData()

                        'Cópia de Provento/desconto para geral
                        GravarProventoDescontoGeral(infoPD, usrLogin, False, True)
                        ' The log for a general copy passes 0 for both the employee number and the
                        ' company, where the per-employee copy passes real values.
                        GravarLogProventoDesconto(infoPD, infoPDAnt, Origem.VisaoGeral, 0, 0, usrLogin)

                        listaProvDesc.DefaultView.MoveNext()

                    End While

                Catch ex As Exception
                    ' Any exception inside the loop undoes every copy made so far in this call
                    ' before it is rethrown.
                    transacao.RollbackTransaction()
                    Throw
                End Try

            End If

            transacao.CommitTransaction()
            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region
#Region "Consistência e Validação"
    ''' <summary>
    ''' Checks every rule instead of stopping at the first failure, and returns False if any rule
    ''' failed. As a side effect, it nulls blank or zero fields on the proventoDesconto object the
    ''' caller passed in. The list it builds replaces _inconsistenciasGeradas, the list read by
    ''' GetInconsistenciaTela.
    ''' </summary>
    Public Function ValidarConsistenciaProventoDesconto(ByVal proventoDesconto As ProvDescInfo, _
                                                        ByVal proventoDescontoAnterior As ProvDescInfo) As Boolean
        Try

            Dim existeProvDescAnterior As Boolean = True

            Dim contrSindicalBO As New GerSindicato
            Dim adicTempoServicoBO As New GerEmpresas
            Dim validoCamposFormulario As Boolean = True
            Dim listaInconsistencias As New List(Of InconsistenciasDeTelaInfo)

            ' A Nothing previous item means a new item, so the rules that compare against or
            ' depend on existing usage are skipped.
            If (proventoDescontoAnterior Is Nothing) Then
                existeProvDescAnterior = False
            End If

            If proventoDesconto.IsColumnNull("Cap_PD") OrElse proventoDesconto.Cap_PD.ToString.Equals("") Then
                listaInconsistencias.Add(RetornaIncosistenciaPreenchida("Geral", "O campo CAP deve ser informado.", ""))
                validoCamposFormulario = False
            End If

            If existeProvDescAnterior Then

                ' Once the item is used in union contributions, Tipo, AtInat and QtdeValor must
                ' keep their previous values; each inconsistency carries the previous value as its
                ' correct value.
                If CType(contrSindicalBO.consultarContribuicoesSindicaisPorProventoDesconto(proventoDesconto.CodProvDesc_PD), BusinessEntity).RowCount > 0 Then
                    If proventoDesconto.Tipo_PD <> proventoDescontoAnterior.Tipo_PD Then
                        listaInconsistencias.Add(RetornaIncosistenciaPreenchida("TIPO", "Não é possível alterar o TIPO(P-Provento/D-Desconto) pois está sendo utilizado nas contribuições sindicais!", proventoDescontoAnterior.Tipo_PD))
                        validoCamposFormulario = False
                    End If

                    If proventoDesconto.AtInat_PD <> proventoDescontoAnterior.AtInat_PD Then
                        listaInconsistencias.Add(RetornaIncosistenciaPreenchida("STATUS", "Não é possível alterar o STATUS(Ativo/Inativo) pois está sendo utilizado nas contribuições sindicais!", proventoDescontoAnterior.AtInat_PD))
                        validoCamposFormulario = False
                    End If

                    If proventoDesconto.QtdeValor_PD <> proventoDescontoAnterior.QtdeValor_PD Then
                        listaInconsistencias.Add(RetornaIncosistenciaPreenchida("TIPO CÁLCULO", "Não é possível alterar o TIPO CÁLCULO(Quantidade/Valor) pois está sendo utilizado nas contribuições sindicais!", proventoDescontoAnterior.QtdeValor_PD))
                        validoCamposFormulario = False
                    End If
                End If


                Dim adicTempoServ As New AdicTempoServ

                ' Once the item is used in the service-time additional, it must be Tipo "P" and
                ' QtdeValor "Q", whatever the previous values were.
                If CType(adicTempoServicoBO.ConsultarAdicTempoServicosPorProventoDesconto(proventoDesconto.CodProvDesc_PD), BusinessEntity).RowCount > 0 Then

                    If proventoDesconto.Tipo_PD <> "P" Then
                        listaInconsistencias.Add(RetornaIncosistenciaPreenchida("TIPO", "Não é possível alterar o TIPO = (P-Provento/D-Desconto) pois está sendo utilizado no adicional tempo de serviço!", "P"))
                        validoCamposFormulario = False
                    End If

                    If proventoDesconto.QtdeValor_PD <> "Q" Then
                        listaInconsistencias.Add(RetornaIncosistenciaPreenchida("TIPO CÁLCULO", "Não é possível alterar o TIPO CÁLCULO = (Quantidade/Valor) pois está sendo utilizado no adicional tempo de serviço!", "Q"))
                        validoCamposFormulario = False
                    End If

                End If

                'Validação de Rúbrica de Salário
                If proventoDesconto.Salario_PD = 1 And (proventoDesconto.Tipo_PD <> "P" Or proventoDesconto.QtdeValor_PD = "Q") Then
                    listaInconsistencias.Add(RetornaIncosistenciaPreenchida("GERAL", "Rubricas do tipo: 'D - desconto' e/ou Tipo Cálculo: 'Quantidade' não podem ser parametrizados para ser rubrica de salário. Verifique!", ""))
                    validoCamposFormulario = False
                End If

                'Não permite alterar o tipo(provento/desconto) da rubrica padrão do sistema
                If proventoDesconto.Fixo_PD = 0 And proventoDesconto.Tipo_PD <> proventoDescontoAnterior.Tipo_PD Then
                    listaInconsistencias.Add(RetornaIncosistenciaPreenchida("GERAL", "Rubricas fixas do sistema não podem ter o campo tipo (P-Provento/D-Desconto) alterado.", ""))
                    validoCamposFormulario = False
                End If
            End If

            'Não é possível possível marcar uma mesma rúbrica como verba IRRF e verba IRRF PLR
            If proventoDesconto.VerbaIrrfPlr_PD = proventoDesconto.VerbaIrrf_PD And proventoDesconto.VerbaIrrfPlr_PD = 0 Then
                listaInconsistencias.Add(RetornaIncosistenciaPreenchida("GERAL", "Uma rubrica do tipo provento de Verba IRRF não pode ser Verba IRRF PLR. Selecione somente uma das opções.", "P"))
                validoCamposFormulario = False
            End If

            'Correções de valores nullo
            If proventoDesconto.Cap_PD Is Nothing OrElse proventoDesconto.Cap_PD.ToString.Equals("") Then proventoDesconto.SetColumnNull("Cap_PD")
            If proventoDesconto.IsColumnNull("DataAlt_PD") Then
                proventoDesconto.SetColumnNull("DataAlt_PD")
            ElseIf proventoDesconto.DataAlt_PD = Nothing Then
                proventoDesconto.SetColumnNull("DataAlt_PD")
            End If
            ' The empty Then branch keeps CodPesFav only when it is not null and not "0"; every
            ' other case is set to null.
            If Not proventoDesconto.IsColumnNull("CodPesFav_PD") AndAlso Not proventoDesconto.CodPesFav_PD.ToString.Equals("0") Then
            Else
                proventoDesconto.SetColumnNull("CodPesFav_PD")
            End If
            If proventoDesconto.CodTv_PD Is Nothing OrElse proventoDesconto.CodTv_PD.ToString.Equals("") Then proventoDesconto.SetColumnNull("CodTv_PD")
            If proventoDesconto.ChequeNominal_PD Is Nothing OrElse proventoDesconto.ChequeNominal_PD.ToString.Equals("") Then proventoDesconto.SetColumnNull("ChequeNominal_PD")
            If proventoDesconto.UsrAlt_PD Is Nothing OrElse proventoDesconto.UsrAlt_PD.ToString.Equals("") Then proventoDesconto.SetColumnNull("UsrAlt_PD")
            If proventoDesconto.CodEventoRes_PD Is Nothing OrElse proventoDesconto.CodEventoRes_PD.ToString.Equals("") Then proventoDesconto.SetColumnNull("CodEventoRes_PD")
            If proventoDesconto.CodEventoPonto_PD Is Nothing OrElse proventoDesconto.CodEventoPonto_PD.ToString.Equals("") Then proventoDesconto.SetColumnNull("CodEventoPonto_PD")
            If proventoDesconto.IsColumnNull("CodEntidade_PD") OrElse proventoDesconto.CodEntidade_PD = 0 Then proventoDesconto.SetColumnNull("CodEntidade_PD")

            ' A TRCT event code containing ".." is rejected.
            If Not proventoDesconto.IsColumnNull("CodEventoRes_PD") OrElse proventoDesconto.CodEventoRes_PD IsNot Nothing Then
                If proventoDesconto.CodEventoRes_PD.Contains("..") Then
                    listaInconsistencias.Add(RetornaIncosistenciaPreenchida("Código da rubrica TRCT", "Valor inválido para o código TRCT.", ""))
                    validoCamposFormulario = False
                End If
            End If

            ' The start date is always required. When Retencao_PD is True, the due-date type,
            ' payee and nominal cheque must be filled, and these checks see the normalised values,
            ' so a CodPesFav of 0 nulled above counts as missing here.
            With proventoDesconto
                If .IsColumnNull("InicioValidade_PD") Then
                    listaInconsistencias.Add(RetornaIncosistenciaPreenchida("Início da rubrica", "O campo de início da rubrica deve ser informado.", ""))
                    validoCamposFormulario = False
                End If
                If .Retencao_PD = True Then
                    If .IsColumnNull("CodTv_PD") OrElse .CodTv_PD.ToString.Equals("") Then
                        listaInconsistencias.Add(RetornaIncosistenciaPreenchida("Geral", "O campo tipo de vencimento deve ser informado.", ""))
                        validoCamposFormulario = False
                    End If
                    If Not .IsColumnNull("CodPesFav_PD") AndAlso Not .CodPesFav_PD.ToString.Equals("") Then
                    Else
                        listaInconsistencias.Add(RetornaIncosistenciaPreenchida("Geral", "O campo favorecido deve ser informado.", ""))
                        validoCamposFormulario = False
                    End If
                    If .IsColumnNull("ChequeNominal_PD") OrElse .ChequeNominal_PD.ToString.Equals("") Then
                        listaInconsistencias.Add(RetornaIncosistenciaPreenchida("Geral", "O campo cheque nominal deve ser informado.", ""))
                        validoCamposFormulario = False
                    End If
                End If
            End With

            ' Only the latest call's list is kept; earlier inconsistencies are discarded.
            _inconsistenciasGeradas = listaInconsistencias

            Return validoCamposFormulario

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Company-level period check: with no start date the result is Sucesso True and nothing is
    ''' validated. Otherwise the start date, the optional end date, the company and the company/item
    ''' key are passed to PeriodoValidade for S1010, and its result is returned.
    ''' </summary>
    Private Function ValidaProvDescEmp(ByVal infoPDE As ProvDescEmpInfo) As ResultadoExecucao

        Try
            Dim resultado As New ResultadoExecucao
            Dim dtoValidacaoTabela As New DTOValidacaoTabelasESocial()
            resultado.Sucesso = True
            With infoPDE
                If Not .IsColumnNull(infoPDE.ColumnNames.InicioValidade_PDEmp) Then
                    'periodo valido
                    If Not .IsColumnNull(infoPDE.ColumnNames.InicioValidade_PDEmp) Then
                        dtoValidacaoTabela.DataInicio = .InicioValidade_PDEmp
                    End If
                    If Not .IsColumnNull(infoPDE.ColumnNames.TerminoValidade_PDEmp) Then
                        dtoValidacaoTabela.DataFim = .TerminoValidade_PDEmp
                    End If

                    dtoValidacaoTabela.Empresa = .CodEmp_PDEmp

                    Dim chave As String = RetornaChaveRegistroProvDescEmp(.CodEmp_PDEmp, .CodProvDesc_PDEmp)

                    resultado = New GerESocialEventos().PeriodoValidade(dtoValidacaoTabela, chave, TipoEvento.EnumeradorEventosEsocial.S1010.Codigo)
                End If

            End With

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Employee-level version of the same period check. The key also includes the employee number,
    ''' and infoAnt must not be Nothing whenever infoPD has a start date, because its own start date
    ''' is read then.
    ''' </summary>
    Private Function ValidaProvDescFunc(ByVal infoPD As ProvDescFuncInfo, ByVal infoAnt As ProvDescFuncInfo) As ResultadoExecucao

        Try
            Dim resultado As New ResultadoExecucao
            Dim dtoValidacaoTabela As New DTOValidacaoTabelasESocial()
            Dim dtoValidacaoTabelaAnt As New DTOValidacaoTabelasESocial()

            resultado.Sucesso = True
            With infoPD
                If Not .IsColumnNull(infoPD.ColumnNames.InicioValidade_PDFunc) Then
                    'periodo valido
                    If Not infoAnt.IsColumnNull(infoAnt.ColumnNames.InicioValidade_PDFunc) Then
                        dtoValidacaoTabelaAnt.DataInicio = infoAnt.InicioValidade_PDFunc
                    End If
                    If Not .IsColumnNull(infoPD.ColumnNames.InicioValidade_PDFunc) Then
                        dtoValidacaoTabela.DataInicio = .InicioValidade_PDFunc
                    End If
                    If Not .IsColumnNull(infoPD.ColumnNames.TerminoValidade_PDFunc) Then
                        dtoValidacaoTabela.DataFim = .TerminoValidade_PDFunc
                    End If

                    dtoValidacaoTabela.Empresa = .CodEmp_PDFunc

                    Dim chave As String = RetornaChaveRegistroProvDescFunc(.CodEmp_PDFunc, .CodProvDesc_PDFunc, .NumCapRH_PDFunc)

                    resultado = New GerESocialEventos().PeriodoValidade(dtoValidacaoTabela, chave, TipoEvento.EnumeradorEventosEsocial.S1010.Codigo)
                End If

            End With

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Retorna uma InfoInconsistenciasDeTela com os campos do parametro.
    ''' </summary>
    Private Function RetornaIncosistenciaPreenchida(ByVal campo As String, _
                                                    ByVal mensagem As String, _
                                                    ByVal valorCorreto As String) As InconsistenciasDeTelaInfo

        Try

            ' The variable is declared Object, so the three field assignments are bound at run
            ' time, and the object is converted back to InconsistenciasDeTelaInfo on return.
            Dim incosistencia As Object = New InconsistenciasDeTelaInfo
            With incosistencia
                .Campo_IDT = campo
                .Mensagem_IDT = mensagem
                .ValorCorreto_IDT = valorCorreto
            End With

            Return incosistencia

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The index is zero-based into the list stored by the last ValidarConsistenciaProventoDesconto
    ''' call; an index outside that list makes List.Item throw ArgumentOutOfRangeException, which is
    ''' rethrown.
    ''' </summary>
    Public Function GetInconsistenciaTela(ByVal indice As Integer) As InconsistenciasDeTelaInfo

        Dim incosistencia As New InconsistenciasDeTelaInfo

        Try
            Return _inconsistenciasGeradas.Item(indice)

        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region
#Region "Classificação"
#End Region


End Class
