' Handles payroll-loan (eConsignado) imports by handing work to the Ger* managers and repository
' classes, then comparing imported rows with what the database returns. The lookup methods build a
' set from the database results and report each input item that has no match in that set.
' ProcessarEmprestimos checks one imported loan in order: the employee and company match, the
' closed month, and the system action. It then includes a new loan, rewrites installments from a
' competence onward, or closes the loan and recreates it. The thread transaction manager covers
' the multi-step changes, and private helpers count installments, detect payroll calculations and
' close loans with a log.
Imports Talledex.UAU.EmprestimoFolha.Interfaces.Proxy
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers.Sistema

Public Class EmprestimoFolhaProxy
    Implements IEmprestimoFolhaProxy


    ''' <summary>
    ''' Returns the manager's list as it is, with no filtering here.
    ''' </summary>
    Public Function ConsultarRubricasGeraisNaoFixasEconsignado() As List(Of (Codigo As String, Descricao As String)) Implements IEmprestimoFolhaProxy.ConsultarRubricasGeraisNaoFixasEconsignado
        Dim cont As New GerProventoDesconto
        Return cont.ConsultarRubricasGeraisNaoFixasEconsignado()
    End Function

    Public Function RetornaMensagemOrganizaMensagensEmColunas(mensagem As String) As String Implements IEmprestimoFolhaProxy.RetornaMensagemOrganizaMensagensEmColunas
        Dim util As New MensagemUtil
        ' Passes the message with a fixed column specification and the value 190 to MensagemUtil,
        ' and returns its result unchanged.
        Return util.DevolveMensagensEmColunas(mensagem, "30;30;20;25,100", 190)
    End Function

    ''' <summary>
    ''' Compares entries only by their first eight characters, so each entry needs at least eight
    ''' characters for Substring(0, 8). The result keeps the full original strings, and a duplicated
    ''' unmatched entry appears once per occurrence.
    ''' </summary>
    Public Function ConsultarEmpresasNaoEncontradasEConsignado(empresas As List(Of String)) As List(Of String) Implements IEmprestimoFolhaProxy.ConsultarEmpresasNaoEncontradasEConsignado
        Dim cont As New GerEmpresas
        Dim result As New List(Of String)

        ' Builds the SQL IN list with quotes doubled inside each literal. For example, entries
        ' "12345678000199" and "87654321000100" give '12345678','87654321',.
        Dim codsEmp = ""
        Try
            For Each item In empresas
                Dim empItem = item.Substring(0, 8)
                codsEmp = codsEmp & "'" & empItem.Replace("'", "''") & "',"
            Next

            ' Drops the comma left by the last item. An empty input leaves codsEmp empty.
            If codsEmp.EndsWith(",") Then
                codsEmp = codsEmp.Substring(0, codsEmp.Length - 1)
            End If

            ' The query selects only the first eight characters and aliases them back to CGC_emp,
            ' so the loop below can read the field by that name.
            Dim rslistagem = cont.ConsultarTodasEmpresas("LEFT(CGC_emp, 8) AS CGC_emp", $"WHERE LEFT(CGC_emp, 8) IN ({codsEmp})", "", "")
            ' Holds every root the database returned. Each input root is then looked up against
            ' this set.
            Dim listaEmpresasBanco As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            While Not rslistagem.EOF
                listaEmpresasBanco.Add(rslistagem.Fields("CGC_emp").Value.ToString())
                rslistagem.MoveNext()
            End While

            ' A second pass over the original list, so the result keeps input order and full
            ' values.
            For Each empresaItem In empresas
                Dim empItem = empresaItem.Substring(0, 8)
                If Not listaEmpresasBanco.Any(Function(e) e = empItem) Then
                    result.Add(empresaItem)
                End If
            Next

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reports each input pair with no exact (Cpf, Matricula) match among the employees returned
    ''' for the queried CPFs. Entries with a blank CPF are left out of the query but are still
    ''' checked against the set.
    ''' </summary>
    Public Function ConsultarFuncionariosNaoEncontradosEConsignado(listaFuncionarios As List(Of (Cpf As String, Matricula As String))) As List(Of (Cpf As String, Matricula As String)) Implements IEmprestimoFolhaProxy.ConsultarFuncionariosNaoEncontradosEConsignado
        Dim contGerCapacitacao As New GerCapacitacao
        Dim funcionariosNaoEncontrados As New List(Of (Cpf As String, Matricula As String))

        Try
            Dim cpfs As List(Of String) = listaFuncionarios.Where(Function(f) Not String.IsNullOrWhiteSpace(f.Cpf)).[Select](Function(f) f.Cpf).ToList
            Dim funcionariosBanco = contGerCapacitacao.ConsultarFuncionarioPorCpf(cpfs)
            ' Tuple equality compares both elements by value, and element names play no part. An
            ' employee found by CPF but under a different matricula still counts as not found.
            Dim funcionariosBancoSet As New HashSet(Of (String, String))(funcionariosBanco)

            For Each item In listaFuncionarios
                If Not funcionariosBancoSet.Contains(item) Then
                    funcionariosNaoEncontrados.Add(item)
                End If
            Next

            Return funcionariosNaoEncontrados
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reports each validation entry whose (Cpf, Matricula, competence) triple is not among the
    ''' rows returned by GerCapacitacao for the same list.
    ''' </summary>
    Public Function ValidarConsistenciaFuncionariosEmpresas(listaValidacao As List(Of (EmpresaNumero As String, Cpf As String, Matricula As String, DataInicioContrato As String))) As List(Of (Cpf As String, Matricula As String, Competencia As String)) Implements IEmprestimoFolhaProxy.ValidarConsistenciaFuncionariosEmpresas
        Dim contGerCapacitacao As New GerCapacitacao
        Dim resultFuncionariosNaoEncontrados As New List(Of (Cpf As String, Matricula As String, Competencia As String))

        Try
            Dim resultComMatriculas = contGerCapacitacao.ValidarConsistenciaFuncionariosEmpresas(listaValidacao)
            ' Only the first three items of each returned row take part in the comparison. They
            ' are renamed so they line up with the triples built below.
            Dim funcionariosEncontradosDb As List(Of (Cpf As String, Matricula As String, Competencia As String)) = resultComMatriculas.Select(Function(x) (Cpf:=x.Item1, Matricula:=x.Item2, Competencia:=x.Item3)).ToList

            Dim setFuncionariosEncontradosDb As New HashSet(Of (Cpf As String, Matricula As String, Competencia As String))(funcionariosEncontradosDb)

            'Separar funcionários não encontrados com matrículas e competência
            For Each item In listaValidacao
                ' Competence is the first ten characters of DataInicioContrato. As a string, it
                ' must equal the text of the returned Item3 exactly to count as found.
                Dim competencia = item.DataInicioContrato.Substring(0, 10)
                Dim funcionarioValidado As (Cpf As String, Matricula As String, Competencia As String) = (item.Cpf, item.Matricula, competencia)
                If Not setFuncionariosEncontradosDb.Contains(funcionarioValidado) Then
                    resultFuncionariosNaoEncontrados.Add(funcionarioValidado)
                End If
            Next
            Return resultFuncionariosNaoEncontrados
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only the first element of the list is used, so an empty list throws. The two competence
    ''' strings go through CDate, which parses them with the current culture.
    ''' </summary>
    Public Function PreencherColunaAcoes(listaValidacao As List(Of (EmpresaNumero As String, Cpf As String, Matricula As String, contrato As String, competenciaValidFimDesconto As String, competenciaValidInicio As String))) As String Implements IEmprestimoFolhaProxy.PreencherColunaAcoes
        Dim repEmpFunc As New GerEmprestimoFunc
        Return repEmpFunc.PreencherColunaAcoes(listaValidacao(0).EmpresaNumero, listaValidacao(0).Cpf, listaValidacao(0).Matricula, listaValidacao(0).contrato, CDate(listaValidacao(0).competenciaValidFimDesconto), CDate(listaValidacao(0).competenciaValidInicio))
    End Function

    ''' <summary>
    ''' itemEmprestimo is late-bound, so each member is resolved at run time. The method returns
    ''' True on success. On an early rejection it puts the collected messages in mensagem; on the
    ''' final path it overwrites mensagem only when there is text.
    ''' </summary>
    Public Function ProcessarEmprestimos(itemEmprestimo As Object, ByRef mensagem As String) As Boolean Implements IEmprestimoFolhaProxy.ProcessarEmprestimos

        Dim sbMsg As New StringBuilder
        Dim codEmpresa As Integer
        Dim codProvDesc As Integer
        Dim contRes As New EmprestimoFuncInfo
        Dim data As EmprestimoFuncInfo
        Dim GerEmprestimoFunc As New GerEmprestimoFunc
        Dim GerCapacitacao As New GerCapacitacao
        Dim GerEmpresas As New GerEmpresas
        Dim repEmprestimo As New Repositorio.EmprestimoFunc
        Dim ResultadoExecucao As New ResultadoExecucao
        Dim numCapRH As String
        Dim num_timo As Integer
        Dim contrato As String
        Dim dataInicio As Date
        Dim totalParcelas As Integer
        Dim valorTotal As Double
        ' Only the "Atualizar parcelas" and "Recriar empréstimo" paths begin a transaction.
        ' "Incluir empréstimo" and "Atualizar empréstimo" write without one.
        Dim tran = DAL.TransactionMgr.ThreadTransactionMgr()
        Dim acaoSistema As String
        Try

            ' A single-row list whose fourth element holds competencia. The manager receives it in
            ' the position the public method fills with DataInicioContrato.
            Dim listaValidacao As New List(Of (EmpresaNumero As String, Cpf As String, Matricula As String, Competencia As String)) From {
                (EmpresaNumero:=itemEmprestimo.numeroInscricaoEmpregador.ToString, Cpf:=itemEmprestimo.cpf.ToString, Matricula:=itemEmprestimo.matricula.ToString, Competencia:=itemEmprestimo.competencia.ToString)
            }

            ' Both dates are moved to the start of their month, and the caller's object is
            ' overwritten. The contract end comes from competenciaFimDesconto, not from any
            ' existing end date.
            itemEmprestimo.dataInicioContrato = RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, itemEmprestimo.dataInicioContrato)
            itemEmprestimo.dataFimContrato = RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, itemEmprestimo.competenciaFimDesconto)

            Dim resultGerCap = GerCapacitacao.ValidarConsistenciaFuncionariosEmpresas(listaValidacao)

            'Ajustar validação de funcionario e empresa para o cálculo
            If resultGerCap.Count > 0 Then
                ' Only the first returned row is used. Its Item4, Item5 and Item6 supply the RH
                ' number, the company code and the contract used by GravarEmprestimo.
                numCapRH = resultGerCap.FirstOrDefault.Item4
                codEmpresa = CInt(resultGerCap.FirstOrDefault.Item5)
                contrato = resultGerCap.FirstOrDefault.Item6

            Else
                ResultadoExecucao.Sucesso = False
                ResultadoExecucao.AddMensagem("Funcionário não encontrado!")
                ResultadoExecucao.AddMensagem("Empresa/Obra não encontrada para o funcionário na competência informada!")
                mensagem = ResultadoExecucao.Mensagem
                Return ResultadoExecucao.Sucesso
            End If

            ' A competence at or before the company's closed month is rejected before any action
            ' is chosen.
            If itemEmprestimo.competencia <= GerEmpresas.RetornaMesFechado(codEmpresa) Then
                ResultadoExecucao.AddMensagem("Mês fechado para a competência informada.")
                ResultadoExecucao.Sucesso = False
                mensagem = ResultadoExecucao.Mensagem
                Return ResultadoExecucao.Sucesso
            End If

            ' The returned action text decides the branch below. It must match one of the literal
            ' strings exactly, or the item is rejected as having no action.
            acaoSistema = GerEmprestimoFunc.PreencherColunaAcoes(itemEmprestimo.cpf,
                                                                 itemEmprestimo.matricula,
                                                                 itemEmprestimo.contrato,
                                                                 itemEmprestimo.ifConcessoracodigo,
                                                                 itemEmprestimo.competenciaFimDesconto,
                                                                 itemEmprestimo.competencia)

            If acaoSistema = "Incluir empréstimo" Then
                codProvDesc = itemEmprestimo.rubrica

                ' Installments start at the later of the discount start and the competence.
                ' CalcularTotalParcelas applies the same rule, so the start and the count agree.
                dataInicio = If(itemEmprestimo.competenciaInicioDesconto > itemEmprestimo.competencia, itemEmprestimo.competenciaInicioDesconto, itemEmprestimo.competencia)

                totalParcelas = CalcularTotalParcelas(itemEmprestimo.competencia, itemEmprestimo.competenciaInicioDesconto, itemEmprestimo.competenciaFimDesconto)
                valorTotal = TruncaN((totalParcelas * itemEmprestimo.valorParcela), 2)

            ElseIf acaoSistema = "Atualizar parcelas" OrElse acaoSistema = "Atualizar empréstimo" OrElse acaoSistema = "Recriar empréstimo" Then
                ' Update actions take the start and installment count from the imported item.
                ' These values are overwritten again inside the parcel and recreate branches.
                dataInicio = itemEmprestimo.competenciaInicioDesconto
                totalParcelas = itemEmprestimo.totalParcelas
                valorTotal = TruncaN((totalParcelas * itemEmprestimo.valorParcela), 2)

                '1º - Verificar se existe um empréstimo ativo para esse contrato
                repEmprestimo.loadDefaultView(GerEmprestimoFunc.ConsultaDaColunaAcoes(itemEmprestimo.cpf, itemEmprestimo.matricula, itemEmprestimo.contrato, itemEmprestimo.ifConcessoracodigo))
                Dim emprestimosAtivos = GerEmprestimoFunc.ConsultarEmprestimosAtivos(repEmprestimo, itemEmprestimo.competencia)
                ' Exactly one active loan is required. Zero or several stop the import with a
                ' message and nothing written.
                Select Case emprestimosAtivos.Count
                    Case 0
                        ResultadoExecucao.Sucesso = False
                        ResultadoExecucao.AddMensagem("Não foi possível obter as informações do empréstimo para atualização!")
                        mensagem = ResultadoExecucao.Mensagem
                        Return ResultadoExecucao.Sucesso
                    Case 1
                        ' Item1 to Item3 of the active loan become the loan keys. The repository
                        ' is rebuilt and loaded by primary key, so it holds just that loan for the
                        ' snapshot and for EncerrarEmprestimo.
                        numCapRH = emprestimosAtivos(0).Item1
                        num_timo = emprestimosAtivos(0).Item2
                        codProvDesc = emprestimosAtivos(0).Item3
                        repEmprestimo.Dispose()
                        repEmprestimo = Nothing
                        repEmprestimo = New Repositorio.EmprestimoFunc
                        repEmprestimo.LoadByPrimaryKey(codProvDesc, numCapRH, num_timo)
                    Case Else
                        ResultadoExecucao.Sucesso = False
                        ResultadoExecucao.AddMensagem("Foram encontrados dois ou mais empréstimos ativos para o mesmo número de contrato." & vbCrLf & "É preciso ajustar manualmente os empréstimos para realizar a importação!")
                        mensagem = ResultadoExecucao.Mensagem
                        Return ResultadoExecucao.Sucesso
                End Select

                '2º - Validar se há cálculo realizado a partir da competência
                If acaoSistema <> "Atualizar empréstimo" Then
                    If ConsultarParcelasPagasAposCompetencia(numCapRH, codProvDesc, itemEmprestimo.competencia) Then
                        ResultadoExecucao.Sucesso = False
                        ResultadoExecucao.AddMensagem("Não foi possível atualizar as parcelas, pois há cálculo realizado para competência igual ou superior à informada.")
                        mensagem = ResultadoExecucao.Mensagem
                        Return ResultadoExecucao.Sucesso
                    End If
                End If

                '3º - Consultar informações do empréstimo para fazer log antes de fazer as mudanças

                If acaoSistema = "Atualizar parcelas" Then
                    ' Snapshot taken before any change, compared later with the reloaded row to
                    ' write the log.
                    data = repEmprestimo.GetInfoData
                    ' Resetting the start to the competence makes the delete and rewrite cover
                    ' only installments from that month onward.
                    dataInicio = itemEmprestimo.competencia

                    contRes.NumCapRH_timo = numCapRH
                    contRes.Num_timo = num_timo
                    contRes.CodProvDesc_timo = codProvDesc

                    ' One transaction spans the delete, the new installments, the adjustments and
                    ' the log. Any failed step rolls all of them back.
                    tran.BeginTransaction()
                    '4º - Excluir todas as parcelas de uma vez, apenas para competência em diante que for informada
                    If Not GerEmprestimoFunc.ExcluirParcelasDoEmprestimo(contRes, dataInicio) Then
                        ResultadoExecucao.Sucesso = False
                        ResultadoExecucao.AddMensagem("Não foi possível realizar a exclusão ao atualizar as parcelas do empréstimo.")
                        mensagem = ResultadoExecucao.Mensagem
                        tran.RollbackTransaction()
                        Return ResultadoExecucao.Sucesso
                    End If

                    '5º - Atualizar as informações do empréstimo e gravar novas parcelas valorizadas
                    totalParcelas = CalcularTotalParcelas(dataInicio, dataInicio, itemEmprestimo.competenciaFimDesconto)

                    contRes.DataInicioParc_timo = dataInicio
                    contRes.QtdeParc_timo = totalParcelas
                    contRes.ValorParc_timo = itemEmprestimo.valorParcela
                    contRes.Valor_timo = TruncaN((totalParcelas * itemEmprestimo.valorParcela), 2)
                    contRes.ValorCobr_timo = TruncaN((totalParcelas * itemEmprestimo.valorParcela), 2)
                    contRes.DataFim_timo = itemEmprestimo.dataFimContrato

                    If Not GerEmprestimoFunc.GravarParcelasDoEmprestimo(contRes, Nothing) Then
                        ResultadoExecucao.Sucesso = False
                        ResultadoExecucao.AddMensagem("Não foi possível gravar as informações ao atualizar as parcelas do empréstimo.")
                        mensagem = ResultadoExecucao.Mensagem
                        tran.RollbackTransaction()
                        Return ResultadoExecucao.Sucesso
                    End If

                    '6º - Corrigir valor total cobrado, qtde parcelas e data fim
                    GerEmprestimoFunc.AjustarValorCobradoEmprestimo(numCapRH, num_timo, codProvDesc)
                    GerEmprestimoFunc.AjustarQtdeParcelasEmprestimo(numCapRH, num_timo, codProvDesc)
                    GerEmprestimoFunc.AtualizarDataFimEmprestimo(numCapRH, num_timo, codProvDesc, contRes.DataFim_timo)


                    '7º - Consultar novamente os dados para log
                    repEmprestimo.Dispose()
                    repEmprestimo = Nothing
                    repEmprestimo = New Repositorio.EmprestimoFunc
                    repEmprestimo.LoadByPrimaryKey(data.CodProvDesc_timo, data.NumCapRH_timo, data.Num_timo)
                    Dim dataNova = repEmprestimo.GetInfoData

                    If Not GerEmprestimoFunc.GravarAnexoEmprestimo(dataNova, data) Then
                        ResultadoExecucao.Sucesso = False
                        ResultadoExecucao.AddMensagem("Não foi possível gravar o log das informações ao atualizar as parcelas do empréstimo.")
                        mensagem = ResultadoExecucao.Mensagem
                        tran.RollbackTransaction()
                        Return ResultadoExecucao.Sucesso
                    End If

                    tran.CommitTransaction()

                    ' Returns directly. On this success path mensagem is left as the caller passed
                    ' it.
                    Return True
                    'No caso de "Atualizar empréstimo" foi alterada apenas a taxa do empréstimo. Atualizar essa informação
                ElseIf acaoSistema = "Recriar empréstimo" Then
                    tran.BeginTransaction()
                    ' Closes the old loan inside the new transaction. If that fails, the rollback
                    ' undoes any partial deletion.
                    ResultadoExecucao = EncerrarEmprestimo(repEmprestimo, itemEmprestimo.competencia)
                    If Not ResultadoExecucao.Sucesso Then
                        '4º - Finalizar o antigo
                        tran.RollbackTransaction()
                        mensagem = ResultadoExecucao.Mensagem
                        Return ResultadoExecucao.Sucesso
                    End If
                    '5º - Gravar empréstimo
                    num_timo = 0  'será atribuído novo
                    ' Same start and count rules as for a new loan, measured from the competence.
                    dataInicio = If(itemEmprestimo.competenciaInicioDesconto > itemEmprestimo.competencia, itemEmprestimo.competenciaInicioDesconto, itemEmprestimo.competencia)
                    totalParcelas = CalcularTotalParcelas(itemEmprestimo.competencia, itemEmprestimo.competenciaInicioDesconto, itemEmprestimo.competenciaFimDesconto)
                    valorTotal = TruncaN((totalParcelas * itemEmprestimo.valorParcela), 2)
                End If
            Else
                ' Any other action text ends here without writing anything.
                ResultadoExecucao.Sucesso = False
                ResultadoExecucao.AddMensagem("Ação não encontrada para o empréstimo!")
                mensagem = ResultadoExecucao.Mensagem
                Return ResultadoExecucao.Sucesso
            End If

            ' The lending bank's row is inserted only when no bank with that number exists.
            ' ifConcessoracodigo must convert to Long, and quotes in the description are doubled.
            If acaoSistema = "Incluir empréstimo" Then
                Dim numeroBanco As Long = CLng(itemEmprestimo.ifConcessoracodigo)
                Dim sql = $"INSERT INTO bancos (Numero_banco, Nome_banco, Obs_banco, Digito_banco, Anexos_banco, PrazoCompRec_banco)
                                SELECT {numeroBanco} AS Numero_banco,
                                    '{Replace(CStr(itemEmprestimo.ifConcessoradescricao), "'", "''")}' AS Nome_banco,
                                    'Integr. eConsignado' AS Obs_banco,
                                    NULL AS Digito_banco,
                                    NULL AS Anexos_banco,
                                    NULL AS PrazoCompRec_banco
                                WHERE NOT EXISTS (
                                    SELECT 1 FROM bancos WHERE Numero_banco = {numeroBanco});"
                ' Runs on the loan repository outside any transaction, before the loan itself is
                ' written.
                repEmprestimo.ExecuteSql(sql)
            End If

            ' num_timo is zero for an inclusion and for a recreation; for "Atualizar empréstimo"
            ' it is the active loan's number. dataInicio is the installment start computed by the
            ' chosen branch.
            ResultadoExecucao = GerEmprestimoFunc.GravarEmprestimo(num_timo, numCapRH, codProvDesc, itemEmprestimo.valorEmprestimo, valorTotal, totalParcelas, itemEmprestimo.valorParcela, itemEmprestimo.dataInicioContrato, itemEmprestimo.dataFimContrato,
                                                               UAUInfra.ContextoSeguranca.UsuarioUAU, 0, codEmpresa, 0, contrato, 0, GerEmprestimoFunc.EnTipoEmprestimo.eConsignado.GetHashCode, dataInicio, itemEmprestimo.ifConcessoracodigo, itemEmprestimo.contrato, 0)


            ' Only the recreate path holds an open transaction here, so it alone commits or rolls
            ' back on the write's outcome.
            If acaoSistema = "Recriar empréstimo" Then
                '6º - Se Sucesso tudo foi feito
                If ResultadoExecucao.Sucesso Then
                    tran.CommitTransaction()
                Else
                    tran.RollbackTransaction()
                End If
            End If

            ' An empty message leaves the caller's mensagem unchanged.
            If ResultadoExecucao.Mensagem.Length > 0 Then
                mensagem = ResultadoExecucao.Mensagem
            End If

            Return ResultadoExecucao.Sucesso

        Catch ex As Exception
            ' Any exception rolls back through the thread manager and is rethrown to the caller.
            If tran IsNot Nothing Then
                tran.RollbackTransaction()
            End If
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Counts whole months inclusively from the later of the competence and the discount start to
    ''' the discount end, ignoring days. For example, a start in month 11 and an end in month 2 of
    ''' the next year gives 12 - 9 + 1 = 4.
    ''' </summary>
    Private Function CalcularTotalParcelas(competencia As Date, competenciaInicioDesconto As Date, competenciaFimDesconto As Date) As Integer
        Try
            Dim dataInicio As Date = If(competenciaInicioDesconto > competencia, competenciaInicioDesconto, competencia)
            Dim totalParcelas As Integer = ((competenciaFimDesconto.Year - dataInicio.Year) * 12) + (competenciaFimDesconto.Month - dataInicio.Month) + 1

            ' An end before the start gives a negative count, which is clamped to zero. An end in
            ' the month just before the start already gives 0 + (-1) + 1 = 0.
            If totalParcelas < 0 Then
                totalParcelas = 0
            End If
            Return totalParcelas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when either calculation table has a row for this rubric and RH number on or
    ''' after the competence.
    ''' </summary>
    Private Function ConsultarParcelasPagasAposCompetencia(numCapRH As Integer, rubrica As Integer, competencia As Date) As Boolean
        Dim sql As New StringBuilder
        Dim repCalculo As New Repositorio.Calculo

        Try
            sql.AppendLine("SELECT * FROM ( ")
            sql.AppendLine("   SELECT CodProvDesc_PDC, NumCapRH_PDC, DataFolha_PDC FROM ProvDescCalc")
            sql.AppendLine("   UNION")
            sql.AppendLine("   SELECT CodProvDesc_PDCM, NumCapRH_PDCM, DataFolha_PDCM FROM ProvDescCalcMes")
            ' A UNION takes its column names from the first SELECT, so the outer filter uses the
            ' _PDC names for rows from both tables.
            sql.AppendLine(") EmprestimoCalculado")
            sql.AppendLine($"WHERE EmprestimoCalculado.CodProvDesc_PDC = {rubrica}")
            sql.AppendLine($"  AND EmprestimoCalculado.NumCapRH_PDC = {numCapRH}")
            sql.AppendLine($"  AND EmprestimoCalculado.DataFolha_PDC >= {FormatarDataBD(competencia, False)}")

            repCalculo.loadDefaultView(sql.ToString)
            ' One matching row is enough to block the update.
            Return repCalculo.RowCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Closes the loan loaded in repEmprestimo at the competence. It deletes installments from that
    ''' month on, recomputes the charged value and installment count, moves the end date back one
    ''' month and logs the change. It never begins, commits or rolls back a transaction, so the
    ''' caller must handle that.
    ''' </summary>
    Private Function EncerrarEmprestimo(repEmprestimo As Repositorio.EmprestimoFunc, competencia As Date) As ResultadoExecucao
        Dim rsGerEmprestimoFuncFim As New Repositorio.EmprestimoFunc
        Dim rsItem As New EmprestimoFuncInfo
        Dim repGerMovFunc As New GerMovFunc
        Dim data As EmprestimoFuncInfo
        Dim GerEmprestimoFunc As New GerEmprestimoFunc
        Dim sql As New StringBuilder
        Dim num_timo As Integer
        Dim rubrica As Integer
        Dim numCapRH As Integer
        Dim ResultadoExecucao As New ResultadoExecucao


        Try
            ResultadoExecucao.Sucesso = True

            ' An empty repository means no loan was loaded, and the method fails before changing
            ' anything.
            If repEmprestimo.RowCount = 0 Then
                ResultadoExecucao.Sucesso = False
                ResultadoExecucao.AddMensagem("Não foi possível encerrar o empréstimo para recriar um novo.")
                Return ResultadoExecucao
            End If

            ' Snapshot of the loan before deletion, paired with the reloaded row for the log.
            data = repEmprestimo.GetInfoData

            ' Keys come from the repository's current row and identify which installments and
            ' totals are adjusted.
            num_timo = repEmprestimo.GetColumn("Num_timo")
            rubrica = repEmprestimo.GetColumn("CodProvDesc_timo")
            numCapRH = repEmprestimo.GetColumn("NumCapRH_timo")
            rsItem.Num_timo = num_timo
            rsItem.CodProvDesc_timo = rubrica
            rsItem.NumCapRH_timo = numCapRH


            '1º - Apagar parcelas com competência igual ou superior
            If Not GerEmprestimoFunc.ExcluirParcelasDoEmprestimo(rsItem, competencia) Then
                ResultadoExecucao.Sucesso = False
                ResultadoExecucao.AddMensagem("Não foi possível excluir as parcelas ao encerrar o empréstimo.")
                Return ResultadoExecucao
            End If

            '2º - Corrigir valor total cobrado, qtde parcelas e data fim
            GerEmprestimoFunc.AjustarValorCobradoEmprestimo(numCapRH, num_timo, rubrica)
            GerEmprestimoFunc.AjustarQtdeParcelasEmprestimo(numCapRH, num_timo, rubrica)
            ' The new end date is the month before the competence. For example, a competence in
            ' month 5 ends the loan in month 4, just before the first deleted installment.
            GerEmprestimoFunc.AtualizarDataFimEmprestimo(numCapRH, num_timo, rubrica, competencia.AddMonths(-1))

            '3º - Gravar para fazer o log
            rsGerEmprestimoFuncFim.LoadByPrimaryKey(data.CodProvDesc_timo, data.NumCapRH_timo, data.Num_timo)
            Dim dataNova = rsGerEmprestimoFuncFim.GetInfoData

            If Not GerEmprestimoFunc.GravarAnexoEmprestimo(dataNova, data) Then
                ResultadoExecucao.Sucesso = False
                ResultadoExecucao.AddMensagem("Não foi possível gravar o log das informações ao encerrar o empréstimo.")
                Return ResultadoExecucao
            End If

            Return ResultadoExecucao
        Catch ex As Exception
            ' Rethrown so the caller's catch rolls back the transaction.
            Throw ex
        End Try
    End Function

End Class
