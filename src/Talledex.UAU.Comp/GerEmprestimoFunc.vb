' Manages employee loans and their installment movements: it creates, updates and deletes the loan
' record, and writes one payroll movement per installment together with a link row that ties each
' movement to the loan. The loan info object flows in order through the steps.
' IncluirEmprestimoFunc sets its number, then GravarParcelasDoEmprestimo splits the amounts into
' monthly movements, and the attachment step runs after or before these depending on the
' operation. The public delete entry points check permission and validation first, then run their
' deletions inside the thread's TransactionMgr, committing at the end or rolling back and
' rethrowing on any exception.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers

<ComClass()>
Partial Public Class GerEmprestimoFunc
    Implements IDisposable

    Private ListaEmprestimo As List(Of EmprestimoeConsignado)
    Private ReadOnly ListaEmprestimoLimiteExcedido As New List(Of EmprestimoeConsignado)
    Private disposedValue As Boolean

    ''' <summary>
    ''' Builds a loan info object from raw values without touching the database. The optional
    ''' foreign-key style inputs (anexos, empresaProc, numProc, codProvDescAcresc, institFinanceira)
    ''' are marked as null columns when zero or negative, and obraProc and numContrato when null or
    ''' empty, so a 0 never gets stored as a real reference. The num argument is kept here but is
    ''' replaced when the loan is inserted.
    ''' </summary>
    Public Function PreencherInfoEmprestimoFunc(num As Integer, numCapRh As Integer, codProvDesc As Integer, valor As Double, valorCobr As Double, qtdeParc As Integer, valorParc As Double, dataInicio As Date, dataFim As Date, dataCad As Date, usrCad As String, anexos As Integer, empresaProc As Integer,
                                              numProc As Integer, obraProc As String, codProvDescAcresc As Integer, tipo As Byte, dataInicioParc As Date, institFinanceira As Integer, numContrato As String) As EmprestimoFuncInfo
        Dim infoEmprestimoFunc As New EmprestimoFuncInfo

        Try
            With infoEmprestimoFunc
                .Num_timo = num
                .NumCapRH_timo = numCapRh
                .CodProvDesc_timo = codProvDesc
                .Valor_timo = valor
                .ValorCobr_timo = valorCobr
                .QtdeParc_timo = qtdeParc
                .ValorParc_timo = valorParc
                .DataInicio_timo = dataInicio
                .DataFim_timo = dataFim
                .DataCad_timo = dataCad
                .UsrCad_timo = usrCad
                If IsDBNull(anexos) OrElse anexos <= 0 Then .SetColumnNull("Anexos_timo") Else .Anexos_timo = anexos
                If IsDBNull(empresaProc) OrElse empresaProc <= 0 Then .SetColumnNull("EmpresaProc_timo") Else .EmpresaProc_timo = empresaProc
                If IsDBNull(numProc) OrElse numProc <= 0 Then .SetColumnNull("NumProc_timo") Else .NumProc_timo = numProc
                If String.IsNullOrEmpty(obraProc) Then .SetColumnNull("ObraProc_timo") Else .ObraProc_timo = obraProc
                If IsDBNull(codProvDescAcresc) OrElse codProvDescAcresc <= 0 Then .SetColumnNull("CodProvDescAcresc_timo") Else .CodProvDescAcresc_timo = codProvDescAcresc
                .Tipo_timo = tipo
                .DataInicioParc_timo = dataInicioParc
                If IsDBNull(institFinanceira) OrElse institFinanceira <= 0 Then .SetColumnNull("InstitFinanceira_timo") Else .InstitFinanceira_timo = institFinanceira
                If String.IsNullOrEmpty(numContrato) Then .SetColumnNull("NumContrato_timo") Else .NumContrato_timo = numContrato
            End With

            Return infoEmprestimoFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the link record between a loan (number, CapRH and rubric key) and one payroll
    ''' movement number, carrying that movement's value; used both for inserting new links and as
    ''' the key for deleting existing ones.
    ''' </summary>
    Public Function PreencherInfoEmprestimoMovFunc(numEmprestimo As Integer, numCapRh As Integer, codProvDesc As String, numMov As Integer, valorParc As Double) As EmprestimoMovFuncInfo
        Dim infoEmprestimoMovFunc As New EmprestimoMovFuncInfo

        Try
            infoEmprestimoMovFunc.NumEmprestimo_EmpFunc = numEmprestimo
            infoEmprestimoMovFunc.NumCapRH_EmpFunc = numCapRh
            infoEmprestimoMovFunc.CodProvDesc_EmpFunc = codProvDesc
            infoEmprestimoMovFunc.NumMovF_EmpFunc = numMov
            infoEmprestimoMovFunc.ValorParc_EmpFunc = valorParc

            Return infoEmprestimoMovFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Overwrites Num_timo with RetornaProximoNumero for the loan's NumCapRH before inserting, so
    ''' any number the caller set is ignored. Because the same info object is changed, the parcel
    ''' and attachment steps that follow see the newly assigned number.
    ''' </summary>
    Private Function IncluirEmprestimoFunc(infoEmprestimoFunc As EmprestimoFuncInfo) As Boolean
        Dim repEmprestimoFunc As New EmprestimoFunc

        Try
            infoEmprestimoFunc.Num_timo = RetornaProximoNumero(infoEmprestimoFunc.NumCapRH_timo)
            repEmprestimoFunc.Insert(infoEmprestimoFunc)

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function IncluirEmprestimoMovFunc(infoEmprestimoMovFunc As EmprestimoMovFuncInfo) As Boolean
        Dim repEmprestimoMovFunc As New EmprestimoMovFunc

        Try
            repEmprestimoMovFunc.Insert(infoEmprestimoMovFunc)

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The order matters: the loan is inserted first so its number exists before the parcels and
    ''' their links reference it, and the attachment step gets Nothing as the original record
    ''' because this is a new loan. Each step either returns True or throws, so the False branches
    ''' only matter if a step reports failure.
    ''' </summary>
    Private Function IncluirEmprestimoEParcelas(infoEmprestimoFunc As EmprestimoFuncInfo, repEmprestimoFuncParcPagas As EmprestimoFunc) As Boolean
        Dim repEmprestimoFunc As New EmprestimoFunc

        Try
            If Not IncluirEmprestimoFunc(infoEmprestimoFunc) Then Return False
            If Not GravarParcelasDoEmprestimo(infoEmprestimoFunc, repEmprestimoFuncParcPagas) Then Return False
            If Not GravarAnexoEmprestimo(infoEmprestimoFunc, Nothing) Then Return False

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function


    Public Function AlterarEmprestimoFunc(infoEmprestimoFunc As EmprestimoFuncInfo) As Boolean
        Dim repEmprestimoFunc As New EmprestimoFunc
        Dim resultado As New ResultadoExecucao
        Try
            repEmprestimoFunc.Alter(infoEmprestimoFunc)

            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Sub AlterarEmprestimoMovFunc(infoEmprestimoMovFunc As EmprestimoMovFuncInfo)
        Dim repEmprestimoMovFunc As New EmprestimoMovFunc

        Try
            repEmprestimoMovFunc.Alter(infoEmprestimoMovFunc)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The loan is updated first, then attachments are reconciled against the original record. The
    ''' unpaid parcels are deleted before they are regenerated, so the old and new unpaid movements
    ''' never exist together. The paid parcels passed in let the regeneration spread only what is
    ''' still owed over the remaining count.
    ''' </summary>
    Public Function AlterarEmprestimoEParcelas(infoEmprestimo As EmprestimoFuncInfo, infoEmprestimoOrig As EmprestimoFuncInfo, repEmprestimoFuncParcPagas As EmprestimoFunc) As Boolean
        Dim repEmprestimoFunc As New EmprestimoFunc

        Try
            If Not AlterarEmprestimoFunc(infoEmprestimo) Then Return False

            If Not GravarAnexoEmprestimo(infoEmprestimo, infoEmprestimoOrig) Then Return False
            If Not ExcluirParcelasDoEmprestimo(infoEmprestimo) Then Return False

            If Not GravarParcelasDoEmprestimo(infoEmprestimo, repEmprestimoFuncParcPagas) Then Return False

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub ExcluirEmprestimoFunc(infoEmprestimoFunc As EmprestimoFuncInfo)
        Dim repEmprestimoFunc As New EmprestimoFunc

        Try
            repEmprestimoFunc.Delete(infoEmprestimoFunc)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Permission is checked first, then the loan is looked up by key. If no row exists, the
    ''' permission result is returned unchanged and nothing is deleted. The transaction starts only
    ''' after every validation has passed, so the early returns never leave a transaction open.
    ''' </summary>
    Public Function ExcluirEmprestimoFuncPorChave(num As Integer, numCapRh As Integer, codProvDesc As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim repEmprestimoFunc As EmprestimoFunc

        Dim gerenciadorAnexo As New GerAnexo
        Dim tm As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Try
            resultado = ValidarPermissaoEmprestimo(Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, EnumPermissaoUAU.Exclusao)
            If Not resultado.Sucesso Then Return resultado

            repEmprestimoFunc = ConsultarEmprestimoFuncPorChave(num, numCapRh, codProvDesc)

            If repEmprestimoFunc.RowCount > 0 Then

                resultado = ValidarExclusaoEmprestimo(repEmprestimoFunc.GetInfoData)
                If Not resultado.Sucesso Then Return resultado

                tm.BeginTransaction()
                ' Parcels (link rows and their movements) are deleted before the loan row itself,
                ' so no link is left pointing at a deleted loan.
                ExcluirParcelasDoEmprestimo(repEmprestimoFunc.GetInfoData)
                ExcluirEmprestimoFunc(repEmprestimoFunc.GetInfoData)

                ' The audit comment is filed under the CapRH subject, not the loan's own key,
                ' because the loan's attachments are removed just below.
                Dim assunto As Object = $"CAPACITACAORH {numCapRh}"
                Dim comentario As Object = $"Excluído empréstimo de número {repEmprestimoFunc.GetInfoData.Num_timo}, " &
                                           $"com início do empréstimo em {repEmprestimoFunc.GetInfoData.DataInicio_timo:MM/yyyy}, " &
                                           $"parcela iniciando em {repEmprestimoFunc.GetInfoData.DataInicioParc_timo:MM/yyyy} " &
                                           $"e encerrando em {repEmprestimoFunc.GetInfoData.DataFim_timo:MM/yyyy}, " &
                                           $"com o valor emprestado de {repEmprestimoFunc.GetInfoData.Valor_timo:C2} " &
                                           $"e na rubrica {codProvDesc}."

                gerenciadorAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, assunto, comentario, Now, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                gerenciadorAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, assunto, "", True)

                With gerenciadorAnexo
                    ' This key format (number-CapRH-rubric) matches the subject used for the
                    ' per-month deletion comments, so those comments are removed along with the
                    ' loan.
                    .ExcluirAnexos($"EMPRESTIMOFUNC {num}-{numCapRh}-{codProvDesc}", 0, True, Nothing)
                End With

                tm.CommitTransaction()
                resultado.Sucesso = True
            End If

            Return resultado

        Catch ex As Exception
            ' Marks the result as failed and undoes every deletion and comment made in this
            ' transaction, then rethrows the original exception to the caller.
            If tm IsNot Nothing Then
                resultado.Sucesso = False
                tm.RollbackTransaction()
            End If
            Throw
        End Try
    End Function

    Public Sub ExcluirEmprestimoMovFunc(infoEmprestimoMovFunc As EmprestimoMovFuncInfo)
        Dim repEmprestimoMovFunc As New EmprestimoMovFunc

        Try
            repEmprestimoMovFunc.Delete(infoEmprestimoMovFunc)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Without mesInicioExclusao it removes every unpaid parcel of the loan; with it, only the
    ''' unpaid parcels from that month on. Paid parcels are never touched. For each row the link
    ''' record is deleted before the payroll movement it refers to.
    ''' </summary>
    Public Function ExcluirParcelasDoEmprestimo(infoEmprestimoFunc As EmprestimoFuncInfo,  Optional mesInicioExclusao As Date? = Nothing) As Boolean
        Dim repEmprestimoFunc As New EmprestimoFunc
        Dim infoEmprestimoMovFunc As New EmprestimoMovFuncInfo
        Dim repMovFunc As New GerMovFunc
        Dim infoMovFunc As New MovFuncInfo

        Try
            With infoEmprestimoFunc
                If mesInicioExclusao.HasValue Then
                    repEmprestimoFunc = ConsultarParcelasDoEmprestimoNaoPagasDesdeMes(.NumCapRH_timo, .Num_timo, .CodProvDesc_timo, mesInicioExclusao.Value)
                Else
                    repEmprestimoFunc = ConsultarParcelasDoEmprestimoNaoPagas(.NumCapRH_timo, .Num_timo, .CodProvDesc_timo)
                End If

                While Not repEmprestimoFunc.DefaultView.EOF
                    infoEmprestimoMovFunc = Me.PreencherInfoEmprestimoMovFunc(repEmprestimoFunc.DefaultView.Fields("Num_timo").Value, repEmprestimoFunc.DefaultView.Fields("NumCapRH_timo").Value, repEmprestimoFunc.DefaultView.Fields("CodProvDesc_timo").Value, repEmprestimoFunc.DefaultView.Fields("NumMovF_EmpFunc").Value, repEmprestimoFunc.ValorParc_timo)
                    Me.ExcluirEmprestimoMovFunc(infoEmprestimoMovFunc)

                    ' The same MovFuncInfo instance is reused on each pass; only the two key
                    ' fields needed for the delete are overwritten.
                    infoMovFunc.NumCapRH_MovF = repEmprestimoFunc.DefaultView.Fields("NumCapRH_timo").Value
                    infoMovFunc.Num_MovF = repEmprestimoFunc.DefaultView.Fields("NumMovF_EmpFunc").Value

                    repMovFunc.ExcluirMovFunc(infoMovFunc)

                    repEmprestimoFunc.DefaultView.MoveNext()
                End While
            End With

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Deletes only the unpaid parcels of one month, which may be a principal and an interest
    ''' movement. Permission and ValidarExclusaoParcelaEmprestimo must both succeed before the
    ''' transaction begins. On success it returns the validation result, and an audit comment is
    ''' recorded for each movement removed.
    ''' </summary>
    Public Function ExcluirParcelasDoEmprestimoNoMes(numEmprestimo As Integer, numCapRh As Integer, codProvDesc As Integer, mesParcela As Date) As ResultadoExecucao
        Dim repEmprestimoFunc As New EmprestimoFunc
        Dim infoEmprestimoMovFunc As New EmprestimoMovFuncInfo
        Dim repMovFunc As New GerMovFunc
        Dim infoMovFunc As New MovFuncInfo
        Dim resultado As New ResultadoExecucao
        Dim infoEmprestimo As EmprestimoFuncInfo

        Dim gerenciadorAnexo As New GerAnexo
        Dim tm As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Try

            resultado = ValidarPermissaoEmprestimo(Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, EnumPermissaoUAU.Exclusao)
            If Not resultado.Sucesso Then Return resultado

            infoEmprestimo = ConsultarEmprestimoFuncPorChave(numEmprestimo, numCapRh, codProvDesc).GetInfoData()
            resultado = ValidarExclusaoParcelaEmprestimo(infoEmprestimo, mesParcela)
            If Not resultado.Sucesso Then Return resultado

            tm.BeginTransaction()
            With infoEmprestimo
                repEmprestimoFunc = ConsultarParcelasDoEmprestimoNaoPagasNoMes(.NumCapRH_timo, .Num_timo, .CodProvDesc_timo, mesParcela)

                For i As Integer = 0 To repEmprestimoFunc.RowCount - 1

                    infoEmprestimoMovFunc = PreencherInfoEmprestimoMovFunc(repEmprestimoFunc.DefaultView.Fields("Num_timo").Value, repEmprestimoFunc.DefaultView.Fields("NumCapRH_timo").Value, repEmprestimoFunc.DefaultView.Fields("CodProvDesc_timo").Value, repEmprestimoFunc.DefaultView.Fields("NumMovF_EmpFunc").Value, repEmprestimoFunc.ValorParc_timo)

                    ExcluirEmprestimoMovFunc(infoEmprestimoMovFunc)

                    infoMovFunc.NumCapRH_MovF = repEmprestimoFunc.DefaultView.Fields("NumCapRH_timo").Value
                    infoMovFunc.Num_MovF = repEmprestimoFunc.DefaultView.Fields("NumMovF_EmpFunc").Value
                    repMovFunc.ExcluirMovFunc(infoMovFunc)

                    ' The subject uses the loan's attachment key, so these comments stay attached
                    ' to the loan and are cleared when the whole loan is later deleted.
                    Dim assunto As Object = $"EMPRESTIMOFUNC {infoEmprestimoMovFunc.NumEmprestimo_EmpFunc}-{infoEmprestimoMovFunc.NumCapRH_EmpFunc}-{infoEmprestimoMovFunc.CodProvDesc_EmpFunc}"
                    Dim comentario As Object = $"Excluído empréstimo de número {infoEmprestimoMovFunc.NumEmprestimo_EmpFunc}: " & ControlChars.NewLine &
                        $" - Parcela de movimentação {infoEmprestimoMovFunc.NumMovF_EmpFunc}, " &
                        $"rubrica {repEmprestimoFunc.DefaultView.Fields("CodProvDesc_MovF").Value} " &
                        $"data de pagamento {mesParcela:MM/yyyy}, " &
                        $"no valor de R$ {repEmprestimoFunc.DefaultView.Fields("Valor_MovF").Value:C2}"

                    gerenciadorAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, assunto, comentario, Now, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                    gerenciadorAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, assunto, "", True)

                    repEmprestimoFunc.MoveNext()
                Next

            End With
            tm.CommitTransaction()

            Return resultado

        Catch ex As Exception
            If tm IsNot Nothing Then
                resultado.Sucesso = False
                tm.RollbackTransaction()
            End If
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inserts one payroll movement for the employee in the given month. gravaJuros only switches
    ''' the rubric: CodProvDescAcresc_timo for the surcharge part and CodProvDesc_timo for the
    ''' principal part. All other fields are fixed values or come from the loan.
    ''' </summary>
    Public Function GravarMovFuncEmprestimo(infoEmprestimoFunc As EmprestimoFuncInfo, valor As Double, mesParcela As Date, numMov As Integer, gravaJuros As Boolean) As Boolean

        Dim resultado As New ResultadoExecucao
        Dim infoMovFunc As New MovFuncInfo
        Dim repMovFunc As New GerMovFunc

        Try
            With infoEmprestimoFunc
                If gravaJuros Then
                    infoMovFunc = repMovFunc.PreencheInfoMovFunc(.NumCapRH_timo, numMov, 0, mesParcela, 0, 2, .CodProvDescAcresc_timo, 1, 1, 1, valor, .UsrCad_timo, 0, Nothing)
                Else
                    infoMovFunc = repMovFunc.PreencheInfoMovFunc(.NumCapRH_timo, numMov, 0, mesParcela, 0, 2, .CodProvDesc_timo, 1, 1, 1, valor, .UsrCad_timo, 0, Nothing)
                End If
                repMovFunc.InserirMovFunc(infoMovFunc)
            End With

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Links an already inserted movement number to the loan and records the value used for it; it
    ''' is called right after each GravarMovFuncEmprestimo with the same numMov.
    ''' </summary>
    Public Function GravarEmprestimoMovFunc(infoEmprestimo As EmprestimoFuncInfo, valor As Double, numMov As Integer) As Boolean
        Dim infoEmprestimoMovFunc As New EmprestimoMovFuncInfo

        Try
            With infoEmprestimo
                infoEmprestimoMovFunc = PreencherInfoEmprestimoMovFunc(.Num_timo, .NumCapRh_timo, .CodProvDesc_timo, numMov, valor)
                Return IncluirEmprestimoMovFunc(infoEmprestimoMovFunc)
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Splits what is still owed into monthly movements starting at the first day of the
    ''' DataInicioParc_timo month. Any parcels already paid are subtracted from both the count and
    ''' the amounts first. If the paid count reaches QtdeParc_timo, the loop does not run and True
    ''' is returned without writing anything.
    ''' </summary>
    Public Function GravarParcelasDoEmprestimo(infoEmprestimoFunc As EmprestimoFuncInfo,
                                                   repEmprestimoFuncParcPagas As EmprestimoFunc) As Boolean
        Dim resultado As New ResultadoExecucao
        Dim qtdeParcelas As Integer
        Dim mesParcela, mesInicioParcela As Date
        Dim totParc, valorAcresc, totAcresc, valorParc As Double
        Dim numMov As Integer
        Dim repMovFunc As New GerMovFunc
        Dim valorTotalParcelasPagas As Double = 0
        Dim valorTotalJurosParcelasPagas As Double = 0
        Dim qtdParcelasPagas As Integer

        Try
            With infoEmprestimoFunc
                ' Paid parcels only exist when regenerating an existing loan; for a new loan all
                ' three totals stay zero and the full amounts are split.
                If Not repEmprestimoFuncParcPagas Is Nothing AndAlso repEmprestimoFuncParcPagas.RowCount > 0 Then
                    valorTotalParcelasPagas = CalcularValorParcelasPagas(repEmprestimoFuncParcPagas)
                    valorTotalJurosParcelasPagas = CalcularValorJurosParcelasPagas(infoEmprestimoFunc, repEmprestimoFuncParcPagas)
                    qtdParcelasPagas = CalcularQtdeParcelasPagas(repEmprestimoFuncParcPagas)
                End If

                mesInicioParcela = RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, CDate(.DataInicioParc_timo))
                valorParc = 0
                totParc = 0
                ' Movement numbers are taken once and then incremented locally. With 3 parcels and
                ' a surcharge rubric, the numbers run n to n+5, alternating principal and
                ' surcharge movements, so the whole run must finish inside one transaction for the
                ' numbers to stay unique.
                numMov = repMovFunc.BuscarProximoCodigo("Num_MovF", "NumCapRH_MovF", "MovFunc", .NumCapRH_timo, "", "", "", "")

                For qtdeParcelas = 0 To .QtdeParc_timo - qtdParcelasPagas - 1
                    mesParcela = DateAdd(DateInterval.Month, qtdeParcelas, mesInicioParcela)

                    ' On the last parcel the remainder is taken instead of the division, so
                    ' rounding differences land there. Example: Valor 1000, ValorCobr 1100, 3
                    ' parcels, type not 2. The first two parcels are 333.33 principal and 33.33
                    ' surcharge, and the last is 1000 - 666.66 = 333.34 and 100 - 66.66 = 33.34.
                    If qtdeParcelas = (.QtdeParc_timo - qtdParcelasPagas - 1) Then
                        ' Type 2 splits the whole charged amount ValorCobr_timo as principal with
                        ' no separate surcharge; the other types split Valor_timo as principal and
                        ' the difference ValorCobr_timo - Valor_timo as surcharge.
                        If .Tipo_timo = 2 Then
                            valorParc = .ValorCobr_timo - valorTotalParcelasPagas - totParc
                            valorAcresc = 0
                        Else
                            valorParc = .Valor_timo - valorTotalParcelasPagas - totParc
                            valorAcresc = .ValorCobr_timo - .Valor_timo - valorTotalJurosParcelasPagas - totAcresc
                        End If
                    Else
                        If .Tipo_timo = 2 Then
                            valorParc = ArredN((.ValorCobr_timo - valorTotalParcelasPagas) / (.QtdeParc_timo - qtdParcelasPagas), 2)
                            valorAcresc = 0
                        Else
                            valorParc = ArredN((.Valor_timo - valorTotalParcelasPagas) / (.QtdeParc_timo - qtdParcelasPagas), 2)
                            valorAcresc = ArredN((.ValorCobr_timo - .Valor_timo - valorTotalJurosParcelasPagas) / (.QtdeParc_timo - qtdParcelasPagas), 2)
                        End If
                        ' Only the non-final parcels are added up, because the last parcel is
                        ' computed from these totals.
                        totParc = totParc + valorParc
                        totAcresc = totAcresc + valorAcresc
                    End If

                    If Not GravarMovFuncEmprestimo(infoEmprestimoFunc, valorParc, mesParcela, numMov, False) Then
                        Return False
                    End If

                    If Not GravarEmprestimoMovFunc(infoEmprestimoFunc, valorParc, numMov) Then
                        Return False
                    End If

                    numMov = numMov + 1
                    ' A surcharge movement is written only when the loan has a surcharge rubric
                    ' and the parcel's surcharge is positive. Type 2 loans and loans with
                    ' ValorCobr equal to Valor therefore get one movement per month, and numMov
                    ' advances only once.
                    If Not .IsColumnNull("CodProvDescAcresc_timo") AndAlso .CodProvDescAcresc_timo > 0 Then
                        If valorAcresc > 0 Then
                            If Not GravarMovFuncEmprestimo(infoEmprestimoFunc, valorAcresc, mesParcela, numMov, True) Then
                                Return False
                            End If

                            If Not GravarEmprestimoMovFunc(infoEmprestimoFunc, valorAcresc, numMov) Then
                                Return False
                            End If

                            numMov = numMov + 1
                        End If
                    End If

                Next
            End With

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
