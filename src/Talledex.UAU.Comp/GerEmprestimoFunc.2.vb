' Registers employee loans and their instalments and writes an audit comment for each inclusion or
' change. GravarEmprestimo looks up the stored loan by key and builds the new record. It validates
' the record and then inserts or alters the loan and its instalments inside the thread's
' transaction, committing on success and rolling back on failure. CalcularNumeroParcelasParaSomar
' and ObterDataFinalParcela work out the month of the last instalment from the first instalment
' month, counting already paid instalments for existing loans. The private validators each return
' a ResultadoExecucao that starts as Sucesso = True and gathers messages when a check fails.
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers.Sistema

Partial Public Class GerEmprestimoFunc

#Region " Métodos Públicos "

    ''' <summary>
    ''' Builds the comment text in one of two ways. On inclusion (no original) it lists every field
    ''' of the new loan. On change it diffs the eight fields in dic and returns True without writing
    ''' anything if none changed. The text is stored as an internal comment under the key
    ''' "EMPRESTIMOFUNC Num-NumCapRH-CodProvDesc", built from the new record, and that key's links
    ''' are then updated. Every path that does not throw returns True, so callers cannot tell
    ''' "nothing to record" from "recorded".
    ''' </summary>
    Public Function GravarAnexoEmprestimo(ByVal infoEmprestimo As EmprestimoFuncInfo, ByVal infoEmprestimoOriginal As EmprestimoFuncInfo) As Boolean

        ' Used only by the inclusion branch; the change branch builds its text through
        ' DevolveMensagensEmColunas instead.
        Dim sTextoComentario As New Text.StringBuilder
        Dim sChaveReferencia As String
        ' Starts empty so that a Tipo_timo outside 0 to 2 prints an empty type label instead of
        ' failing.
        Dim sTipoEmprestimo As String = ""
        Dim sMsg As String
        Dim oGerAnexos As New GerAnexo
        ' Declared As Object, so Add and the later comparison are late-bound. Keys are
        ' EmprestimoFuncInfo property names and values are the labels shown in the audit text, so
        ' a renamed property must be renamed here too.
        Dim dic As Object = New Generic.Dictionary(Of String, String)
        ' Disposed only at the end of the change branch; the inclusion branch never uses it.
        Dim objGerCalculoFolha As New Talledex.UAU.Comp.GerCalculoFolha

        Try
            ' ******** Caso seja uma inclusão do empréstimo na ficha financeira *********************************
            If (infoEmprestimoOriginal Is Nothing) Then

                ' The inclusion text is a header line followed by one line per field, in the order
                ' a reader sees it in the comment.
                sTextoComentario.AppendLine("******** Inclusão de " & "empréstimo" & " ********")
                sTextoComentario.AppendLine(String.Format("Quantidade de parcelas: {0}", infoEmprestimo.QtdeParc_timo))
                sTextoComentario.AppendLine(String.Format("Valor parcela: {0}", infoEmprestimo.ValorParc_timo))
                sTextoComentario.AppendLine(String.Format("Valor do empréstimo: {0}", infoEmprestimo.Valor_timo))
                sTextoComentario.AppendLine(String.Format("Valor cobrado: {0}", infoEmprestimo.ValorCobr_timo))
                ' Maps the stored type codes to labels: 0 is company, 1 is payroll-deductible, 2
                ' is eConsignado. The same code 2 drives the special validation rules further
                ' down.
                Select Case infoEmprestimo.Tipo_timo
                    Case 0
                        sTipoEmprestimo = "0 - Empresa"
                    Case 1
                        sTipoEmprestimo = "1 - Consignado"
                    Case 2
                        sTipoEmprestimo = "2 - eConsignado"
                End Select
                sTextoComentario.AppendLine(String.Format("Tipo empréstimo: {0}", sTipoEmprestimo))
                ' The MM/yyyy format keeps only month and year, so a start on any day of April is
                ' recorded as "04/" followed by the year, matching the month-based validations.
                sTextoComentario.AppendLine(String.Format("Data de início da parcela: {0:MM/yyyy}", infoEmprestimo.DataInicioParc_timo))
                sTextoComentario.AppendLine(String.Format("Data de início do empréstimo: {0:MM/yyyy}", infoEmprestimo.DataInicio_timo))
                sTextoComentario.AppendLine(String.Format("Rubrica: {0}", infoEmprestimo.CodProvDesc_timo))

                ' Only the inclusion text is taken as is; the change branch lays its text out in
                ' columns before storing it.
                sMsg = sTextoComentario.ToString

            Else
                'Gestão de Auditoria
                dic.Add("QtdeParc_timo", "Qtde parcelas")
                dic.Add("ValorParc_timo", "Vlr parcela")
                dic.Add("Valor_timo", "Vlr empréstimo")
                dic.Add("ValorCobr_timo", "Vlr cobrado")
                dic.Add("Tipo_timo", "Tipo de empréstimo")
                dic.Add("DataInicioParc_timo", "Dt início parc.")
                dic.Add("DataInicio_timo", "Dt início empr.")
                dic.Add("CodProvDesc_timo", "Rubrica do empr.")
                ' Compares the new record with the original over the properties keyed in dic,
                ' joining entries with vbCrLf. The result is compared with "" below, so an empty
                ' result means no tracked field differs.
                Dim alteracoes As Object = ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosDicionario(infoEmprestimo, infoEmprestimoOriginal, dic, vbCrLf, 30, False)
                ' An unchanged save leaves no audit comment at all, because the method returns
                ' before the key is built.
                If alteracoes = "" Then
                    Return True
                End If
                'Gestão de Auditoria
                ' *****************************************************************************************************
                sMsg = objGerCalculoFolha.DevolveMensagensEmColunas("Parametrizações anteriores:|Parametrizações atuais:" & vbCrLf & alteracoes, "51;51", 190)
                objGerCalculoFolha.Dispose()

            End If

            ' Monta a chave de referência para o comentário
            sChaveReferencia = String.Format("EMPRESTIMOFUNC {0}-{1}-{2}", infoEmprestimo.Num_timo, infoEmprestimo.NumCapRH_timo, infoEmprestimo.CodProvDesc_timo)

            ' Grava o comentário privado
            oGerAnexos.InserirComentario(GerAnexo.TipoComentario.Interna, sChaveReferencia, sMsg, Now, UAUInfra.ContextoSeguranca.UsuarioUAU, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

            ' Atualiza o vínculo
            oGerAnexos.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, sChaveReferencia, "", True)

            ' Reached by both branches once the comment and its links are written.
            Return True

        Catch ex As Exception
            ' Rethrows unchanged, keeping the original stack trace.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Método  que chama o método de persistência
    ''' </summary>
    ''' <param name="num">código do empréstimo</param>
    ''' <param name="numCapRh">número</param>
    ''' <param name="codProvDescNovo">código do provento desconto</param>
    ''' <param name="valor">valor do empréstimo</param>
    ''' <param name="valorCobr">valor cobrado</param>
    ''' <param name="qtdeParc">quantidade de parcelas</param>
    ''' <param name="valorParc">valor da parcela</param>
    ''' <param name="dataInicio">data do inicio</param>
    ''' <param name="dataFim">data do fim</param>
    ''' <param name="usrCad">usuário cadastrado</param>
    ''' <param name="anexos">anexos</param>
    ''' <param name="empresaProc">empresa do processo</param>
    ''' <param name="numProc">número do processo</param>
    ''' <param name="obraProc">obra</param>
    ''' <param name="codProvDescAcresc">código do provento desconto</param>
    ''' <param name="tipo">tipo</param>
    ''' <param name="dataInicioParc">data do início da parcela</param>
    ''' <param name="institFinanceira">instituição financeira do empréstimo</param>
    ''' <param name="numContrato">número do contrato do empréstimo</param>
    ''' <returns>ResultadoExecucao</returns>
    Public Function GravarEmprestimo(ByVal num As Int32, ByVal numCapRh As Int32, ByVal codProvDescNovo As Int32, ByVal valor As Double, ByVal valorCobr As Double, _
                                ByVal qtdeParc As Integer, ByVal valorParc As Double, ByVal dataInicio As Date, ByVal dataFim As Date, ByVal usrCad As String, ByVal anexos As Integer, _
                                ByVal empresaProc As Int32, ByVal numProc As Int32, ByVal obraProc As String, ByVal codProvDescAcresc As Int32, _
                                ByVal tipo As Int32, ByVal dataInicioParc As Date, ByVal institFinanceira As Integer, ByVal numContrato As String, _
                                ByVal codProvDescAnterior As Integer) As ResultadoExecucao

        ' Whether the loan is new is decided by looking up the key that is stored, not the one
        ' being saved. If codProvDescAnterior is non-zero the lookup uses it, so a rubric change
        ' finds the row under its old code. No row means inclusion with empty original and
        ' previous objects; a row means alteration, with the stored row copied into
        ' oRepEmprestimoOriginal and its paid instalments loaded first.
        Dim oRepEmprestimoFunc As New EmprestimoFunc()
        Dim oInfoEmprestimoFunc As New EmprestimoFuncInfo()
        ' The thread's shared transaction manager; the catch block rolls it back whenever an
        ' exception escapes.
        Dim oTrans As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        ' Stays empty on the inclusion path and is still passed to ValidarGravacaoEmprestimo
        ' there.
        Dim oRepEmprestimoOriginal As New EmprestimoFuncInfo()
        ' On alteration it receives the paid-instalment rows; on inclusion it stays empty.
        Dim oRepEmprestimoFuncAnterior As New EmprestimoFunc()
        Dim oGerCalculoFolha As New GerCalculoFolha()
        Dim sSql As String

        Try

            Dim oResultadoExecucao As New ResultadoExecucao

            ' Starts with no messages; the object is replaced by the validation result anyway.
            oResultadoExecucao.LimparMensagem()

            ' Example: with anterior 0 and novo 228 the lookup key is (num, numCapRh, 228). With
            ' anterior 150 and novo 228 it is (num, numCapRh, 150), the rubric the row was saved
            ' under.
            If (codProvDescAnterior = 0) Then
                oRepEmprestimoFunc = ConsultarEmprestimoFuncPorChave(num, numCapRh, codProvDescNovo)
            Else
                oRepEmprestimoFunc = ConsultarEmprestimoFuncPorChave(num, numCapRh, codProvDescAnterior)
            End If

            ' The new record always carries codProvDescNovo and uses Now as its registration date,
            ' whatever the stored row had.
            oInfoEmprestimoFunc = PreencherInfoEmprestimoFunc(num, numCapRh, codProvDescNovo, valor, valorCobr, qtdeParc, valorParc, dataInicio, dataFim,
                                                              Now, usrCad, anexos, empresaProc, numProc, obraProc, codProvDescAcresc, tipo, dataInicioParc,
                                                              institFinanceira, numContrato)

            ' No stored row for the key means the loan is being included.
            If oRepEmprestimoFunc.RowCount = 0 Then

                ' True marks an inclusion, and the original and previous objects are still the
                ' empty instances created above.
                oResultadoExecucao = ValidarGravacaoEmprestimo(oInfoEmprestimoFunc, True, oRepEmprestimoOriginal, oRepEmprestimoFuncAnterior)

                If oResultadoExecucao.Sucesso Then
                    ' The transaction opens only after validation succeeds, so a rejected loan
                    ' returns its messages without touching the database.
                    oTrans.BeginTransaction()

                    If (IncluirEmprestimoEParcelas(oInfoEmprestimoFunc, Nothing)) Then
                        oTrans.CommitTransaction()
                    Else
                        ' A false return from the insert undoes any partial writes and marks the
                        ' result as failed, keeping whatever messages validation left.
                        oTrans.RollbackTransaction()
                        oResultadoExecucao.Sucesso = False
                    End If
                End If

            Else

                'buscando empréstimo original
                oRepEmprestimoOriginal = PreencherInfoEmprestimoFunc(oRepEmprestimoFunc.Num_timo, oRepEmprestimoFunc.NumCapRH_timo, oRepEmprestimoFunc.CodProvDesc_timo, oRepEmprestimoFunc.Valor_timo, oRepEmprestimoFunc.ValorCobr_timo,
                                                                         oRepEmprestimoFunc.QtdeParc_timo, oRepEmprestimoFunc.ValorParc_timo, oRepEmprestimoFunc.DataInicio_timo, oRepEmprestimoFunc.DataFim_timo,
                                                                         oRepEmprestimoFunc.DataCad_timo, oRepEmprestimoFunc.UsrCad_timo, oRepEmprestimoFunc.Anexos_timo, oRepEmprestimoFunc.EmpresaProc_timo, oRepEmprestimoFunc.NumProc_timo,
                                                                         oRepEmprestimoFunc.ObraProc_timo, oRepEmprestimoFunc.CodProvDescAcresc_timo, oRepEmprestimoFunc.Tipo_timo, oRepEmprestimoFunc.DataInicioParc_timo,
                                                                         oRepEmprestimoFunc.InstitFinanceira_timo, oRepEmprestimoFunc.NumContrato_timo)


                ' Paid instalments are searched under the stored rubric, not the new one, so after
                ' a rubric change the instalments already paid under the old code are still found.
                sSql = oGerCalculoFolha.BuscarParcelasPagasEmprestimo(oInfoEmprestimoFunc.NumCapRH_timo, oRepEmprestimoOriginal.CodProvDesc_timo, oInfoEmprestimoFunc.Num_timo)

                ' These rows are passed both to validation and to AlterarEmprestimoEParcelas as
                ' the already-paid history.
                oRepEmprestimoFuncAnterior.LoadFromSqlRepository(sSql)

                ' False marks an alteration, and the stored row is handed over for comparison.
                oResultadoExecucao = ValidarGravacaoEmprestimo(oInfoEmprestimoFunc, False, oRepEmprestimoOriginal, oRepEmprestimoFuncAnterior)

                If oResultadoExecucao.Sucesso Then
                    oTrans.BeginTransaction()

                    ' On a false return the alteration is rolled back and Sucesso is set to False,
                    ' the same as on the inclusion path.
                    If (AlterarEmprestimoEParcelas(oInfoEmprestimoFunc, oRepEmprestimoOriginal, oRepEmprestimoFuncAnterior)) Then
                        oTrans.CommitTransaction()
                    Else
                        oTrans.RollbackTransaction()
                        oResultadoExecucao.Sucesso = False
                    End If
                End If

            End If

            ' Sucesso tells the caller whether the loan was persisted; when validation fails the
            ' messages explain why.
            Return oResultadoExecucao

        Catch ex As Exception
            ' Rolls back whenever an exception escapes, including one raised before
            ' BeginTransaction was called, and then rethrows.
            If oTrans IsNot Nothing Then
                oTrans.RollbackTransaction()
            End If

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Método que calcula quantas parcelas serão somadas a partir da data de inicio do empréstimo.
    ''' </summary>
    ''' <param name="numCapRh">Número do funcionário</param>
    ''' <param name="numEmprestimo">Número exclusivo do empréstimo</param>
    ''' <param name="codProventoDesconto">Código do provento desconto usado para o empréstimo</param>
    ''' <param name="novoRegistro">Identifica se é um novo registro de empréstimo</param>
    ''' <param name="totalParcelas">Total de parcelas</param>
    ''' <returns>Número de parcelas da soma</returns>
    ''' <example>
    '''       Dim oRetorno As Integer = CalcularNumeroParcelasParaSomar(numCapRh, numEmprestimo, codProventoDesconto, novoRegistro, totalParcelas)
    ''' </example>
    Public Function CalcularNumeroParcelasParaSomar(ByVal numCapRh As Integer, ByVal numEmprestimo As Integer, ByVal codProventoDesconto As Integer, _
                                                      ByVal novoRegistro As Boolean, ByVal totalParcelas As Integer) As Integer

        ' Receives the paid-instalment rows when the loan already exists.
        Dim oRepEmprestimoFuncParcelas As New EmprestimoFunc()
        Dim oGerCalculoFolha As New GerCalculoFolha()
        Dim sSql As String
        Dim parcelasPagas As Integer
        Dim parcelas As Integer

        ' Zero or negative totals return 0 without querying, so the end date equals the start
        ' month.
        If totalParcelas <= 0 Then
            Return 0
        End If

        ' A new loan has nothing paid; the first instalment month counts as one, so 12 instalments
        ' add 11 months.
        If novoRegistro Then
            parcelas = totalParcelas - 1
        Else
            ' For an existing loan, the instalments already paid under this rubric are deducted
            ' from the months still to add.
            sSql = oGerCalculoFolha.BuscarParcelasPagasEmprestimo(numCapRh, codProventoDesconto, numEmprestimo)

            oRepEmprestimoFuncParcelas.LoadFromSqlRepository(sSql)

            If oRepEmprestimoFuncParcelas.RowCount > 0 Then

                ' When the loaded rows have an interest rubric, two rows are counted per paid
                ' instalment. Example: 10 rows give 5 paid instalments, and with 12 in total the
                ' result is 12 - 5 - 1 = 6.
                If Not IsDBNull(oRepEmprestimoFuncParcelas.CodProvDescAcresc_timo) Then
                    parcelasPagas = CInt(Dbl(oRepEmprestimoFuncParcelas.RowCount / 2))
                Else
                    parcelasPagas = oRepEmprestimoFuncParcelas.RowCount
                End If

                parcelas = (totalParcelas - parcelasPagas) - 1

            Else
                ' An existing loan with no paid rows is handled like a new one.
                parcelas = totalParcelas - 1

            End If

        End If

        ' Clamps the result when the paid instalments reach or exceed the total, so the end month
        ' never falls before the first instalment month.
        If parcelas < 0 Then
            parcelas = 0
        End If

        Return parcelas

    End Function

    ''' <summary>
    ''' Método que obtém a data final da última parcela do empréstimo
    ''' </summary>
    ''' <param name="numCapRh">Número do funcionário</param>
    ''' <param name="numEmprestimo">Número exclusivo do empréstimo</param>
    ''' <param name="codProventoDesconto">Código do provento desconto usado para o empréstimo</param>
    ''' <param name="dataPrimeiraParcela">Data de início do empréstimo</param>
    ''' <param name="totalParcelas">Total de parcelas</param>
    ''' <param name="novoRegistro">Identifica se é um novo registro de empréstimo</param>
    ''' <example>
    '''       Dim oRetorno As DateTime = ObterDataFinalParcela(07005, 109, 228, #4/1/2006#, 12, True)
    ''' </example>
    Public Function ObterDataFinalParcela(ByVal numCapRh As Integer, ByVal numEmprestimo As Integer, ByVal codProventoDesconto As Integer,
                                           ByVal dataPrimeiraParcela As DateTime, ByVal totalParcelas As Integer, ByVal novoRegistro As Boolean) As DateTime

        ' Number of months added to the first instalment month.
        Dim parcela As Integer
        Dim dataFim As Date
        Dim primeiroDiaMesParcela As Date

        ' Moves the date to the first day of its month, so the returned end date is always a month
        ' start.
        primeiroDiaMesParcela = RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataPrimeiraParcela)

        ' Returns early with zero instalments, so no paid-instalment query runs.
        If totalParcelas = 0 Then
            Return primeiroDiaMesParcela
        End If

        parcela = CalcularNumeroParcelasParaSomar(numCapRh, numEmprestimo, codProventoDesconto, novoRegistro, totalParcelas)
        ' Example: first instalment in April of a year with 12 instalments on a new loan adds 11
        ' months, giving 1 March of the following year.
        dataFim = primeiroDiaMesParcela.AddMonths(parcela)

        Return dataFim

    End Function

    ''' <summary>
    ''' Checks the user's given permission type on the "FLFICHAREG" function. When it is missing,
    ''' Sucesso becomes False and the permission service's own message is added.
    ''' </summary>
    Private Function ValidarPermissaoEmprestimo(ByVal usuario As String, ByVal tipoPermissao As EnumPermissaoUAU) As ResultadoExecucao
        'Cria o objeto de resultado do procedimento de validações'
        Dim oResultado As ResultadoExecucao
        'Cria um objeto de permissões de usuário para validação'
        Dim oGerPermissoes As GerPermissoes
        'Objeto que receberá a resposta da validação'
        Dim oResp As ValidadePermissao

        Try
            'Cria o objeto de resultado do procedimento de validações'
            oResultado = New ResultadoExecucao
            'Cria um objeto de permissões de usuário para validação'
            oGerPermissoes = New GerPermissoes()
            ' This instance is replaced by the result of UsuarioPossuiPermissao right below.
            oResp = New ValidadePermissao()
            oResultado.Sucesso = True

            oResp = oGerPermissoes.UsuarioPossuiPermissao(usuario, "FLFICHAREG", tipoPermissao)
            If Not oResp.TemPermissao Then
                oResultado.AddMensagem(oResp.MensValidacao)
                oResultado.Sucesso = False
            End If
            'Retorna o objeto informando o resultado da validação'
            Return oResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rejects eConsignado for employees that ValidaTrabalhadorAptoEConsignado does not accept,
    ''' listing the three allowed categories. numCapRH arrives as a string and goes through CInt, so
    ''' a non-numeric value throws, and the exception is rethrown.
    ''' </summary>
    Private Function ValidarCategoriaEmprestimoeConsignado(ByVal numCapRH As String) As ResultadoExecucao

        Dim oResultado As ResultadoExecucao

        Try
            oResultado = New ResultadoExecucao
            oResultado.Sucesso = True

            If Not ValidaTrabalhadorAptoEConsignado(CInt(numCapRH)) Then

                oResultado.AddMensagem("- Empréstimo do tipo consignado é permitido apenas para as seguintes categorias:")
                oResultado.AddMensagem("     101: Empregado Geral;")
                oResultado.AddMensagem("     104: Empregado Doméstico;")
                oResultado.AddMensagem("     721: Contribuinte Individual – Diretor não empregado, com FGTS.")

                oResultado.Sucesso = False
            End If

            Return oResultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Checks run in a fixed order. Missing employee, type, rubric, amount, charged amount, either
    ''' start date, or an invalid interest rubric return at once. The other failures add a message
    ''' and carry on, so CampoValidado ends up holding the last failing field. Example: an
    ''' eConsignado loan with no institution and no contract returns both messages with
    ''' CampoValidado = 2.
    ''' </summary>
    Private Function ValidarCamposEmprestimo(ByVal infoEmprestimo As EmprestimoFuncInfo) As ResultadoExecucao

        Dim oResultado As New ResultadoExecucao

        'verificação de permissões
        Dim oResp As New ValidadePermissao
        Dim oGerPermissoes As New GerPermissoes
        Dim oResp1 As New ValidadePermissao
        Dim oGerProvDesc As New GerProventoDesconto
        ' Assigned only inside the eConsignado branch.
        Dim oRepBanco As Bancos
        Dim objGerBanco As New GerBanco()

        Try

            ' Sucesso starts True and is only ever set to False.
            oResultado.Sucesso = True
            oResultado.LimparMensagem()

            With infoEmprestimo
                ' IsColumnNull is tested first with OrElse so the typed property is never read on
                ' a null column.
                If (.IsColumnNull("NumCapRH_timo") OrElse .NumCapRH_timo <= 0) Then
                    oResultado.AddMensagem("- O preenchimento do campo funcionário é obrigatório.")
                    oResultado.Sucesso = False
                    oResultado.CampoValidado = 0
                    Return oResultado
                End If

                ' Type 0 is allowed, so only negative or null types fail here.
                If (.IsColumnNull("Tipo_timo") OrElse .Tipo_timo < 0) Then
                    oResultado.AddMensagem("- O preenchimento do tipo de empréstimo  é obrigatório.")
                    oResultado.Sucesso = False
                    oResultado.CampoValidado = 1
                    Return oResultado
                End If

                ' Validações do número do contrato e instituição financeira
                If .Tipo_timo = 2 Then

                    ' Validação da instituição financeira
                    If (.IsColumnNull("InstitFinanceira_timo") OrElse .InstitFinanceira_timo <= 0) Then
                        ' An eConsignado loan needs a positive institution code; a missing one
                        ' does not stop the contract number from being checked as well.
                        oResultado.AddMensagem("- O preenchimento da instituição financeira é obrigatório quando o tipo de empréstimo selecionado for eConsignado.")
                        oResultado.Sucesso = False
                        oResultado.CampoValidado = 3
                    Else
                        ' The institution code must be the key of a registered bank; Nothing or
                        ' zero rows both count as invalid.
                        oRepBanco = objGerBanco.ConsultarBancoPorChave(.InstitFinanceira_timo)

                        If (IsNothing(oRepBanco) OrElse oRepBanco.RowCount <= 0) Then
                            oResultado.AddMensagem("- Instituição financeira inválida. Verifique se o código informado corresponde a um banco cadastrado no sistema.")
                            oResultado.Sucesso = False
                            oResultado.CampoValidado = 3
                        End If
                    End If

                    ' Validações do número ode contrato
                    If String.IsNullOrEmpty(.NumContrato_timo) Then
                        oResultado.AddMensagem("- O preenchimento do número do contrato é obrigatório quando o tipo de empréstimo selecionado for eConsignado.")
                        oResultado.Sucesso = False
                        oResultado.CampoValidado = 2
                    ElseIf MetodosGerais.ValidaDescricao(.NumContrato_timo) <> .NumContrato_timo Then
                        oResultado.AddMensagem("- O número do contrato não pode conter caracteres especiais, como aspas simples, aspas duplas ou pipe.")
                        oResultado.Sucesso = False
                        oResultado.CampoValidado = 2
                    End If

                End If

                If (.IsColumnNull("CodProvDesc_timo") OrElse .CodProvDesc_timo <= 0) Then
                    oResultado.AddMensagem("- O preenchimento da rubrica de desconto é obrigatório.")
                    oResultado.Sucesso = False
                    oResultado.CampoValidado = 4
                    Return oResultado
                End If

                ' An empty result (BOF) means the discount rubric does not exist; the message is
                ' kept and validation goes on.
                If (oGerProvDesc.CarregaBuscaProvDescGeral(2, Nothing, 0, 0, CInt(.CodProvDesc_timo), True, True, True, True, "", False, "", False).BOF) Then
                    oResultado.AddMensagem(String.Format("- A rubrica de desconto informada ({0}) é inválida.", .CodProvDesc_timo))
                    oResultado.Sucesso = False
                    oResultado.CampoValidado = 4
                End If

                If (.IsColumnNull("Valor_timo") OrElse .Valor_timo <= 0) Then
                    oResultado.AddMensagem("- O valor do empréstimo deve ser numérico e maior que zero.")
                    oResultado.Sucesso = False
                    oResultado.CampoValidado = 5
                    Return oResultado
                End If

                If (.IsColumnNull("ValorCobr_timo") OrElse .ValorCobr_timo <= 0) Then
                    oResultado.AddMensagem("- O valor cobrado do empréstimo deve ser numérico e maior que zero.")
                    oResultado.Sucesso = False
                    oResultado.CampoValidado = 6
                    Return oResultado
                End If

                ' eConsignado loans skip both rules that compare the charged amount with the
                ' borrowed amount.
                If .Tipo_timo <> 2 Then

                    ' Interest exists only when more is charged than borrowed. Example: 1000
                    ' borrowed and 1100 charged requires an interest rubric that exists and
                    ' differs from the main rubric.
                    If .ValorCobr_timo > .Valor_timo Then

                        If (.IsColumnNull("CodProvDescAcresc_timo") OrElse .CodProvDescAcresc_timo <= 0) Then
                            oResultado.AddMensagem("- O preenchimento da rubrica de desconto de juros é obrigatório.")
                            oResultado.Sucesso = False
                            oResultado.CampoValidado = 7
                        Else
                            If (oGerProvDesc.CarregaBuscaProvDescGeral(2, Nothing, 0, 0, CInt(.CodProvDescAcresc_timo), True, True, True, True, "", False, "", False).BOF) Then
                                oResultado.AddMensagem(String.Format("- A rubrica de desconto de juros informada ({0}) é inválida.", .CodProvDescAcresc_timo))
                                oResultado.Sucesso = False
                                oResultado.CampoValidado = 7
                                Return oResultado
                            Else

                                If .CodProvDesc_timo = .CodProvDescAcresc_timo Then
                                    oResultado.AddMensagem("- A rubrica de desconto deve ser diferente da rubrica de desconto de juros.")
                                    oResultado.Sucesso = False
                                    oResultado.CampoValidado = 7
                                End If

                            End If

                        End If

                    End If

                    ' Charging less than the borrowed amount is rejected, while an equal amount
                    ' passes without an interest rubric.
                    If .ValorCobr_timo < .Valor_timo Then
                        oResultado.AddMensagem("- O valor cobrado pelo empréstimo deve ser maior ou igual ao valor emprestado.")
                        oResultado.Sucesso = False
                        oResultado.CampoValidado = 6
                    End If

                End If

                ' Non-numeric or non-positive counts fail, but the check goes on to the instalment
                ' value.
                If (.IsColumnNull("QtdeParc_timo") OrElse Not IsNumeric(.QtdeParc_timo) OrElse .QtdeParc_timo <= 0) Then
                    oResultado.AddMensagem("- O número de parcelas do empréstimo deve ser numérico e maior que zero.")
                    oResultado.Sucesso = False
                    oResultado.CampoValidado = 8
                End If

                If (.IsColumnNull("ValorParc_timo") OrElse .ValorParc_timo <= 0) Then
                    oResultado.AddMensagem("- O valor das parcelas do empréstimo deve ser numérico e maior que zero.")
                    oResultado.Sucesso = False
                    oResultado.CampoValidado = 9
                End If

                ' A start date counts as missing when the column is null, when it is Nothing
                ' (Date.MinValue), or when it equals the OLE automation zero date.
                If (.IsColumnNull("DataInicio_timo") OrElse .DataInicio_timo = Nothing OrElse .DataInicio_timo = Date.FromOADate(0)) Then
                    oResultado.AddMensagem("- O preenchimento do mês de início do empréstimo é obrigatório.")
                    oResultado.Sucesso = False
                    oResultado.CampoValidado = 10
                    Return oResultado
                End If

                ' Same emptiness rule for the instalment start month.
                If (.IsColumnNull("DataInicioParc_timo") OrElse .DataInicioParc_timo = Nothing OrElse .DataInicioParc_timo = Date.FromOADate(0)) Then
                    oResultado.AddMensagem("- O preenchimento do mês de início das parcelas do empréstimo é obrigatório.")
                    oResultado.Sucesso = False
                    oResultado.CampoValidado = 11
                    Return oResultado
                End If

                ' Instalments may begin in the loan's start month or later; an equal date passes.
                If (.DataInicioParc_timo < .DataInicio_timo) Then
                    oResultado.AddMensagem("- O mês de início das parcelas deve ser maior ou igual ao mês de início do empréstimo. ")
                    oResultado.Sucesso = False
                    oResultado.CampoValidado = 11
                End If

            End With

            Return oResultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs only when the employee record has rows; an empty repCapRH counts as success. Every
    ''' failure returns at once, so at most one message comes back. eConsignado loans (type 2) are
    ''' checked on the instalment start month, the others on the loan start month, and only the
    ''' others get the vacation check.
    ''' </summary>
    Private Function ValidarFuncionario(ByVal infoEmprestimo As EmprestimoFuncInfo, ByVal repCapRH As CapacitacaoRH, ByVal mesFechado As Date) As ResultadoExecucao

        Dim oResultado As ResultadoExecucao
        Dim oGerEmpresas As New GerEmpresas()
        Dim oGerObras As New GerObras()
        Dim oGerFerias As New GerFerias()

        Try
            oResultado = New ResultadoExecucao
            oResultado.Sucesso = True

            If (repCapRH.RowCount > 0) Then

                ' Validação do cadastramento na rescisão
                If (repCapRH.CodSitF_CapRH = 1) Then
                    oResultado.AddMensagem("Não é possível incluir ou alterar o empréstimo para este funcionário, pois ele está demitido.")
                    oResultado.Sucesso = False

                    Return oResultado
                End If

                ' For eConsignado what matters is when deductions begin, so DataInicioParc_timo is
                ' checked instead of DataInicio_timo.
                If infoEmprestimo.Tipo_timo = 2 Then

                    'Validando a data inicio da parcela do empréstimo
                    If (RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, repCapRH.DtAdimissao_CapRH) > infoEmprestimo.DataInicioParc_timo) Then
                        oResultado.AddMensagem("O mês de início da parcela do empréstimo informada é anterior à data de admissão do funcionário.")
                        oResultado.Sucesso = False

                        Return oResultado
                    End If

                    'Validando contra o mês fechado'
                    If (infoEmprestimo.DataInicioParc_timo <= mesFechado) Then
                        oResultado.AddMensagem("O mês de início da parcela do empréstimo informada está em um período de folha já fechado.")
                        oResultado.Sucesso = False

                        Return oResultado
                    End If
                    'Validando se a data inicio referencia está com o mesFechadoFolha ja fechado'
                    If (oGerObras.ValidaSeObraEstaNoMesFechado(repCapRH.Empresa_CapRH, repCapRH.Obra_CapRH, infoEmprestimo.DataInicioParc_timo)) Then
                        oResultado.AddMensagem("O mês de início da parcela do empréstimo informada está em um período de obra já fechado.")
                        oResultado.Sucesso = False

                        Return oResultado
                    End If
                Else
                    ' Same admission rule, applied to the loan start month.
                    If (RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, repCapRH.DtAdimissao_CapRH) > infoEmprestimo.DataInicio_timo) Then
                        oResultado.AddMensagem("O mês de início do empréstimo informada é anterior à data de admissão do funcionário.")
                        oResultado.Sucesso = False

                        Return oResultado
                    End If

                    'Validando férias na data inicio referencia'
                    If (oGerFerias.VerificarSeFeriasNaDataReferencia(infoEmprestimo.NumCapRH_timo, infoEmprestimo.DataInicio_timo)) Then
                        oResultado.AddMensagem("O mês de início do empréstimo informada coincide com o período de férias do funcionário.")
                        oResultado.Sucesso = False

                        Return oResultado
                    End If

                    'Validando contra o mês fechado'
                    If (infoEmprestimo.DataInicio_timo <= mesFechado) Then
                        oResultado.AddMensagem("O mês de início do empréstimo informada está em um período de folha já fechado.")
                        oResultado.Sucesso = False

                        Return oResultado
                    End If

                    'Validando se a data inicio referencia está com o mesFechadoFolha ja fechado'
                    If (oGerObras.ValidaSeObraEstaNoMesFechado(repCapRH.Empresa_CapRH, repCapRH.Obra_CapRH, infoEmprestimo.DataInicio_timo)) Then
                        oResultado.AddMensagem("O mês de início do empréstimo informada está em um período de obra já fechado.")
                        oResultado.Sucesso = False

                        Return oResultado
                    End If


                End If

            End If

            Return oResultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Método que verifica se existe processo gerado para o empréstimo do funcionário.
    ''' </summary>
    ''' <example>
    ''' Dim codigoEmprestimo As Integer 
    ''' Dim ret As Boolean = ValidarSeExisteProcessoGeradoEmprestimo(codigoEmprestimo)
    ''' </example>
    Private Function ValidarSeExisteProcessoGeradoEmprestimo(ByVal numCapRh As Integer, ByVal numEmprestimo As Integer, ByVal codProventoDesconto As Integer) _
                                                                                                                As Boolean
        ' Returns True when the loan row for this employee, loan number and rubric has a non-null
        ' NumProc_timo, meaning a process was generated for it.
        Dim sSql As New Text.StringBuilder()
        Dim oRepEmprestimoFunc As New EmprestimoFunc()

        Try
            sSql.Append("SELECT NumProc_timo ")
            sSql.Append("FROM EmprestimoFunc ")
            ' The three integer parameters are written straight into the SQL text.
            sSql.Append($"WHERE Num_timo = {numEmprestimo} ")
            sSql.Append($"   AND NumCapRH_timo = {numCapRh} ")
            sSql.Append($"   AND CodProvDesc_timo = {codProventoDesconto}")
            ' The leading spaces keep this condition apart from the previous line, which ends
            ' without a trailing space.
            sSql.Append("   AND NumProc_timo IS NOT NULL")

            oRepEmprestimoFunc.LoadFromSqlRepository(sSql.ToString())

            ' Any matching row means a process exists; no row, including no loan at all, gives
            ' False.
            Return (oRepEmprestimoFunc.RowCount > 0)

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
