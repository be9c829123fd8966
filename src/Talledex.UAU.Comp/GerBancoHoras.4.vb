' Manages employee hour-bank records: it writes, edits and deletes employee hour entries in
' CapRHBancoHoras, saves and removes hour banks and their links to unions, and builds or checks
' the spreadsheet import layout. Imported rows pile up in _listaBancoHoras through
' AdicionarListaBancoHoras. GravarLancamentoBancoHorasFuncionario then enriches each row with
' MontarFuncionarioBancoDeHoras, validates it and sends it to
' EfetivarLancamentoHorasBancoHorasFuncionario. That method routes to the insert, update or delete
' SQL builder. Edits to hour banks are compared against a copy read before the write, and deleting
' an entry also records an internal comment against the bank.
Imports Talledex.UAU.Comp.Folha.BancoHoras
Imports Talledex.UAU.Comp.Utilitarios

Partial Public Class GerBancoHoras

    ''' <summary>
    ''' Records a compensating entry when an employee changes union, so the old balance is taken out
    ''' of the union bank given by codBancoHoraSind. A positive quantity becomes a debit and
    ''' anything else becomes a credit. The stored quantity is always the absolute value.
    ''' </summary>
    Public Function GeraCompensacaoNaMudancaSindicato(ByVal quantidade As Double, ByVal mesFolha As Date, ByVal numCap As Integer, ByVal usuario As String, ByVal codBancoHoraSind As Integer) As ResultadoExecucao
        Try
            Dim entidadeBH As New Folha.BancoHoras.EntidadeBancoDeHora
            Dim conversao As New ConversaoDatas
            Dim qtdeSplitada As Object
            ' The decimal quantity is turned into hour and minute text and split on the colon.
            ' Index 0 holds the hours and index 1 the minutes. For converted text "02:30", Int
            ' gives 2 and 30.
            qtdeSplitada = conversao.ConverterHorasDecimalParaString(quantidade).Split(":"c)

            With entidadeBH
                ' The sequence is computed from the employee's NumCapRH before the insert, because
                ' it is part of the key that later updates and deletes match on.
                .Sequencia = CalcularSequenciaCapRhBH(numCap)
                .NumCapRH = numCap
                ' The payroll month is normalised with the InicioMes option, so the stored
                ' DataFolha matches what MontarFuncionarioBancoDeHoras produces for imported rows.
                .MesFolha = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesFolha)
                .Tipo = IIf(quantidade > 0, enTipoLancamento.debito, enTipoLancamento.credito)
                .QuantidadeHoras = Math.Abs(quantidade)
                .NumBancoHoraSind = codBancoHoraSind
                .Status = GerBancoHoras.enStatusBanco.compensacaoMudancaSindicato
                .usuario = usuario
                .DataLancamento = Now
                .HorasLanc = Int(qtdeSplitada(0))
                .MinutosLanc = Int(qtdeSplitada(1))
            End With
            ' Goes through the insert path of the dispatcher. A zero quantity is silently skipped
            ' there, yet the result still reports success.
            Return EfetivarLancamentoHorasBancoHorasFuncionario(entidadeBH, enmTipoAcaoLancamentoBancoHoras.inserir)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Deletes the union/bank link rows that match all three keys at once: link number, union code
    ''' and hour-bank code. Callers that need atomicity wrap it in a transaction, as
    ''' ExcluirVinculoBancoHoraSindicato does.
    ''' </summary>
    Public Sub ExcluirBancoHoraSindicato(ByVal numBHS As Integer, ByVal codSindicato As Integer, ByVal codBncHoras As Integer)
        Dim strSql As New Text.StringBuilder
        Dim oBancoHoraSindicato As New Repositorio.BancoHoraSindicato
        Try
            With strSql
                .AppendLine("DELETE FROM BancoHoraSindicato")
                .AppendLine(String.Format(" WHERE Num_bhs = {0}", numBHS))
                .AppendLine(String.Format(" AND CodSind_bhs = {0}", codSindicato))
                .AppendLine(String.Format(" AND CodBch_bhs = {0}", codBncHoras))
            End With
            oBancoHoraSindicato.ExecuteSql(strSql.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes an hour bank by its code alone. Only Codigo_bch is filled on the info object passed
    ''' to the repository.
    ''' </summary>
    Public Sub ExcluirBancoHora(ByVal codigoBancoHora As Integer)
        Try
            Dim oBancoHorasInfo As New Repositorio.BancoHorasInfo
            Dim oBancoHoras As New Repositorio.BancoHoras
            oBancoHorasInfo.Codigo_bch = codigoBancoHora
            oBancoHoras.Delete(oBancoHorasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes one employee hour entry after two checks. The first is the user's permission for the
    ''' delete action, which returns at once on failure. The second is the movement rules for this
    ''' entry. The delete and its audit comment run only when both pass.
    ''' </summary>
    Public Function ExcluirLancBancoHoraFunc(ByVal dadosLancamentoBancoHoras As EntidadeBancoDeHora) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim resultadoValidacao As New ResultadoExecucao
        Dim oValidacoes As New ValidacoesBancoDeHora
        Try
            ' Success starts as true, so the return at the end reports success unless the second
            ' validation added a failure.
            resultadoValidacao.Sucesso = True

            resultado = oValidacoes.ValidarPermissaoMovimentacaoHoras(dadosLancamentoBancoHoras.usuario, enmTipoAcaoLancamentoBancoHoras.excluir)
            If Not resultado.Sucesso Then
                resultadoValidacao.Sucesso = False
                resultadoValidacao.AddMensagem(resultado.Mensagem)
                Return resultadoValidacao
            End If

            resultado = oValidacoes.ValidarMovimentacaoBancoHoras(dadosLancamentoBancoHoras, enmTipoAcaoLancamentoBancoHoras.excluir)
            If Not resultado.Sucesso Then
                resultadoValidacao.Sucesso = False
                resultadoValidacao.AddMensagem(resultado.Mensagem)
            Else
                ExcluirCapRHBancoHoras(dadosLancamentoBancoHoras)
            End If
            Return resultadoValidacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes the entry identified by sequence, NumCapRH and payroll month, then writes an
    ''' internal comment describing the deletion. The comment is keyed by the upper-cased text
    ''' "BANCOHORAS " plus the bank code, and its links are refreshed afterwards.
    ''' </summary>
    Public Sub ExcluirCapRHBancoHoras(ByVal dadosLancamentoBancoHoras As EntidadeBancoDeHora)
        Dim strSql As New Text.StringBuilder
        Dim oCapRhBancoHoras As New Repositorio.CapRHBancoHoras
        Dim oComentario As New GerAnexo
        Dim mensagem As String = String.Empty
        Try
            strSql.AppendLine("DELETE FROM CapRHBancoHoras WHERE NumSeq_CapRhBH = " & dadosLancamentoBancoHoras.Sequencia)
            strSql.AppendLine("AND NumCapRH_CapRhBH = " & dadosLancamentoBancoHoras.NumCapRH)
            ' In this delete the payroll month is written as a quoted month/day/year literal. The
            ' insert, by contrast, writes it year/month/day.
            strSql.AppendLine("AND DataFolha_CapRhBH = " & "'" & Date.Parse(dadosLancamentoBancoHoras.MesFolha).ToString("MM/dd/yyyy") & "'")
            oCapRhBancoHoras.ExecuteSql(strSql.ToString())

            mensagem = "O lançamento de banco de horas para o funcionário " & dadosLancamentoBancoHoras.CodFuncionario & "-" &
                        dadosLancamentoBancoHoras.NomeFuncionario & vbNewLine & " para o mês folha " & dadosLancamentoBancoHoras.MesFolha &
                            " código " & dadosLancamentoBancoHoras.Sequencia & ", foi excluído."

            ' The comment key uses CodBancoHora, not the entry sequence, so every deletion comment
            ' for a bank lands under the same key.
            oComentario.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("BANCOHORAS " & dadosLancamentoBancoHoras.CodBancoHora), mensagem,
                                          Now, dadosLancamentoBancoHoras.usuario)
            oComentario.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("BANCOHORAS " & dadosLancamentoBancoHoras.CodBancoHora), "", True)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes a union's link to an hour bank, but only when the union has no employee hour entries
    ''' for that company and period. When entries exist, the validation messages are replaced by one
    ''' message naming the union, and nothing is deleted.
    ''' </summary>
    Public Function ExcluirVinculoBancoHoraSindicato(ByVal codSindicato As Integer, ByVal codEmpresa As Integer, ByVal codBncHoras As Integer,
                    ByVal dataInicioBncH As String, ByVal dataFimBncH As String, ByVal numBHS As Integer) As ResultadoExecucao
        Dim resultadoValidacao As New ResultadoExecucao
        Dim oValidacoes As New ValidacoesBancoDeHora
        Dim oFecharMesBancoHoras As New FecharMesBancoHoras
        ' The transaction manager is taken from the current thread, so the delete runs within the
        ' transaction begun below.
        Dim transactionControl As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr
        Try
            resultadoValidacao = oValidacoes.VerificarSeExisteBncHorasPorSindicato(codSindicato, codEmpresa, dataInicioBncH, dataFimBncH)
            If Not resultadoValidacao.Sucesso Then
                resultadoValidacao.LimparMensagem()
                resultadoValidacao.Mensagem = "Existe lançamento de horas de funcionários para o sindicato: " & codSindicato
                Return resultadoValidacao
            End If

            ' The delete sits between begin and commit. Any exception rolls it back in the Catch
            ' before being rethrown.
            transactionControl.BeginTransaction()
            ExcluirBancoHoraSindicato(numBHS, codSindicato, codBncHoras)
            transactionControl.CommitTransaction()

            resultadoValidacao.Sucesso = True
            Return resultadoValidacao
        Catch ex As Exception
            transactionControl.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns on the hour-bank flag for employees whose flag is null or zero. A zero company or
    ''' union means no filter on that column. For example, empresa 0 and sindicato 5 updates
    ''' employees of every company who belong to union 5.
    ''' </summary>
    Public Function AtualizaControleBancoHorasFuncionarios(empresa As Integer, sindicato As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim oCapacitacaoRH As New Repositorio.CapacitacaoRH
        Dim strSql As New Text.StringBuilder
        Try
            ' The WHERE clause ends with a space and each filter starts with " AND", so the
            ' optional conditions can be appended directly.
            strSql.Append("UPDATE CapacitacaoRH 
                           SET BancoHora_CapRh = 1
                         WHERE ISNULL(BancoHora_CapRh, 0) = 0 ")
            If Not empresa = 0 Then
                strSql.AppendLine(String.Format(" AND Empresa_CapRH = {0} ", empresa))
            End If
            If Not sindicato = 0 Then
                strSql.AppendLine(String.Format(" AND CodPesSind_CapRh = {0} ", sindicato))
            End If
            oCapacitacaoRH.ExecuteSql(strSql.ToString)
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Saves an employee-level hour bank. A positive code means update and anything else means
    ''' insert. On update, the record as it stood before the change is read first and compared
    ''' afterwards. This lets the change comment list what changed, together with the months passed
    ''' in mesesDaFreqFechamento.
    ''' </summary>
    Public Function GravarBancoHoras(ByVal infoBH As Repositorio.BancoHorasInfo, Optional ByVal mesesDaFreqFechamento As String = "") As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim oBancoHora As New Repositorio.BancoHoras
        Dim infoOrigem As New Repositorio.BancoHorasInfo
        Try
            If infoBH.Codigo_bch > 0 Then
                ' The original must be read before Alter. Reading it afterwards would return the
                ' new values, and the comment would show no differences.
                infoOrigem = ConsultarBancoHorasPorChave(infoBH.Codigo_bch).GetInfoData
                infoBH.DataAlt_bch = Date.Now
                oBancoHora.Alter(infoBH)

                MontaComentarioDeAlteracaoDoBH(infoOrigem, infoBH, infoBH.Codigo_bch, enumTipoBancoHora.Profissional, infoBH.UsrAlt_bch, mesesDaFreqFechamento)
            Else
                ' Only the creation timestamp is set on insert. The alteration timestamp is set
                ' only on the update branch.
                infoBH.DataCad_bch = Date.Now
                oBancoHora.Insert(infoBH)
            End If

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same insert-or-update rule as GravarBancoHoras, applied to a union's hour-bank link. A
    ''' positive Num_bhs means update.
    ''' </summary>
    Public Function GravarBancoHoraSindicato(ByVal infoBHS As Repositorio.BancoHoraSindicatoInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim oBancoHoraSindicato As New Repositorio.BancoHoraSindicato
        Dim infoBeforeImage As New Repositorio.BancoHoraSindicatoInfo
        Try
            If infoBHS.Num_bhs > 0 Then
                infoBeforeImage = ConsultarBancoHoraSindicatoPorChave(infoBHS.Num_bhs).GetInfoData
                infoBHS.DataAlt_bhs = Date.Now
                oBancoHoraSindicato.Alter(infoBHS)

                ' The change comment is attached to the parent bank code CodBch_bhs with the union
                ' type, not to the link number, so it appears with the bank's history.
                MontaComentarioDeAlteracaoDoBH(infoBeforeImage, infoBHS, infoBHS.CodBch_bhs, enumTipoBancoHora.Sindical, infoBHS.UsrAlt_bhs)
            Else
                infoBHS.DataCad_bhs = Date.Now
                oBancoHoraSindicato.Insert(infoBHS)
            End If


            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Creates the spreadsheet template for hour imports at the given path on sheet "Planilha1". It
    ''' uses the class's colunasImp column list and seven explanatory notes.
    ''' </summary>
    Public Function GerarModeloLayoutImportacao(ByVal caminhoArquivo As String) As ResultadoExecucao
        Try
            Dim arquivoExcel As New Utilitarios.Excel.ArquivoExcel
            Dim linhasObservacoes As New List(Of String)
            Dim planilha As String = "Planilha1"

            ' The notes describe, in order, company, job site, employee registration, payroll
            ' month, entry type (0 credit, 1 debit), hour quantity as hh:mm text, and entry date
            ' with time.
            linhasObservacoes.Add("Código da empresa.")
            linhasObservacoes.Add("Código da obra.")
            linhasObservacoes.Add("Código da matrícula do funcionário.")
            linhasObservacoes.Add("Mês da folha de pagamento no formato dd/mm/aaaa.")
            linhasObservacoes.Add("Tipo de lançamento de horas (0-Crédito/1-Débito).")
            linhasObservacoes.Add("Quantidade de horas para lançamento. (Formato em hh:mm) (tipo coluna em texto")
            linhasObservacoes.Add("Data de lançamento de horas. (Formato em dd/mm/yyyy hh:mm)")

            Return arquivoExcel.GerarModeloSemDependenciaExcel(caminhoArquivo, planilha, colunasImp, linhasObservacoes)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Checks an imported recordset against the same colunasImp list that shaped the template, so
    ''' the layout and the check stay consistent.
    ''' </summary>
    Public Function VerificaColunas(ByVal rsDados As UAUADODB.Recordset) As ResultadoExecucao
        Try
            Dim arquivoExcel As New Utilitarios.Excel.ArquivoExcel
            Return arquivoExcel.VerificarColunas(colunasImp, rsDados)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Queues an entry in _listaBancoHoras for the parameterless
    ''' GravarLancamentoBancoHorasFuncionario.
    ''' </summary>
    Public Sub AdicionarListaBancoHoras(ByVal oBancoHoras As EntidadeBancoDeHora)
        Try
            _listaBancoHoras.Add(oBancoHoras)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Empties the queue. Saving does not clear it, so callers must call this between batches or
    ''' the earlier entries are processed again.
    ''' </summary>
    Public Sub LimparListaBancoHoras()
        Try
            _listaBancoHoras.Clear()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Processes every entry currently queued in _listaBancoHoras.
    ''' </summary>
    Public Function GravarLancamentoBancoHorasFuncionario() As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try
            resultado = GravarLancamentoBancoHorasFuncionario(_listaBancoHoras)
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Inserts a batch of employee hour entries. An empty list fails with a message. Permission is
    ''' checked once, using the first entry's user for the whole batch. Each entry is then enriched,
    ''' validated and inserted on its own. Invalid entries add their message and are skipped, while
    ''' valid ones are still written.
    ''' </summary>
    Public Function GravarLancamentoBancoHorasFuncionario(ByVal listaLancamentoBancoHoras As List(Of EntidadeBancoDeHora)) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim resultadoValidacao As New ResultadoExecucao
        Dim oValidacoes As New ValidacoesBancoDeHora
        Dim dadosFunc As New EntidadeBancoDeHora

        Try
            resultado.Sucesso = True
            If listaLancamentoBancoHoras.Count = 0 Then
                resultado.Sucesso = False
                resultado.Mensagem = "Não existe dados para lançamento de banco de horas."
                Return resultado
            End If

            Dim acao As Byte = enmTipoAcaoLancamentoBancoHoras.inserir
            ' If permission is denied, that result is returned directly and nothing in the batch
            ' is written.
            resultado = oValidacoes.ValidarPermissaoMovimentacaoHoras(listaLancamentoBancoHoras(0).usuario, acao)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            For Each info As EntidadeBancoDeHora In listaLancamentoBancoHoras
                ' The enriched copy, not the raw import row, is validated and saved. It carries
                ' the resolved NumCapRH, the normalised month and the union bank code.
                dadosFunc = MontarFuncionarioBancoDeHoras(info)

                resultado = oValidacoes.ValidarMovimentacaoBancoHoras(dadosFunc, acao)
                If Not resultado.Sucesso Then
                    resultadoValidacao.AddMensagem(resultado.Mensagem)
                    Continue For
                End If

                ' The sequence is computed right before each insert, after validation, so rejected
                ' rows do not take a sequence.
                dadosFunc.Sequencia = CalcularSequenciaCapRhBH(dadosFunc.NumCapRH)
                resultado = EfetivarLancamentoHorasBancoHorasFuncionario(dadosFunc, acao)
            Next

            ' The batch counts as successful only when no entry added a validation message. One
            ' bad row makes the whole result false, even though the other rows were already
            ' inserted.
            resultadoValidacao.Sucesso = resultadoValidacao.Mensagem.Equals("")

            Return resultadoValidacao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Este método monta as informações do funcionário atrvés da CapacitacaoRH
    ''' buscando os dados da entidade de Banco de Horas e complementado com as informações sobre 
    ''' o funcionário indicado na planilha de banco de horas.
    ''' </summary>
    Public Function MontarFuncionarioBancoDeHoras(ByVal dadosFunc As EntidadeBancoDeHora) As EntidadeBancoDeHora
        ' Starts from a fresh entity, so Sequencia is not carried over. The caller sets it before
        ' inserting.
        Dim entidadeBancoDeHoras As New EntidadeBancoDeHora
        Dim oCapacitacao As New GerCapacitacao
        Try
            Dim rsFuncCapacitacao As UAUADODB.Recordset
            rsFuncCapacitacao = oCapacitacao.BuscarFuncionario(dadosFunc.NumCapRH)

            With entidadeBancoDeHoras
                .Empresa = dadosFunc.Empresa
                .Obra = dadosFunc.Obra
                .CodFuncionario = dadosFunc.CodFuncionario
                .NomeFuncionario = ""
                ' The name stays empty when no employee record is found, and the NumCapRH from the
                ' input is kept.
                If rsFuncCapacitacao.EOF = False Then .NomeFuncionario = rsFuncCapacitacao.Fields("Nome_pes").Value
                .MesFolha = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, CDate(dadosFunc.MesFolha))
                .HorasLanc = dadosFunc.HorasLanc
                .MinutosLanc = dadosFunc.MinutosLanc
                .QuantidadeHoras = dadosFunc.QuantidadeHoras
                .Tipo = dadosFunc.Tipo
                .NumCapRH = dadosFunc.NumCapRH
                ' When the employee is found, the stored Num_CapRH replaces the imported one, so
                ' later lookups use the database value.
                If rsFuncCapacitacao.EOF = False Then .NumCapRH = rsFuncCapacitacao.Fields("Num_CapRH").Value
                .usuario = dadosFunc.usuario
                .Status = dadosFunc.Status
                .MatriculaFuncionario = dadosFunc.MatriculaFuncionario
                .DataLancamento = dadosFunc.DataLancamento

                ' This must run after NumCapRH and MesFolha are set above, because it reads both
                ' to find the union hour bank in force for that employee and month.
                .NumBancoHoraSind = ObtenhaCodigoBancoDeHorasSindicatoVigente(.NumCapRH, .MesFolha)
            End With

            Return entidadeBancoDeHoras

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the person code for the company, job site and registration. When no row matches it
    ''' returns 0, the Integer default.
    ''' </summary>
    Public Function BuscarCodFuncionarioPorEmpresaObraMatricula(ByVal empresa As Integer, ByVal obra As String, ByVal matricula As String) As Integer
        Dim codigoFunc As Integer
        Dim oCapacitacaoRH As New Repositorio.CapacitacaoRH
        Dim oCapacitacao As New GerCapacitacao
        Try
            oCapacitacaoRH = oCapacitacao.ConsultarFuncPorEmpresaObraMatricula(empresa, obra, matricula)
            If oCapacitacaoRH.RowCount > 0 Then
                codigoFunc = oCapacitacaoRH.CodPes_CapRH
            End If
            Return codigoFunc
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Sends an entry to the insert, update or delete builder according to the action. An
    ''' unrecognised action sets Sucesso to false with no message, and exceptions from the builders
    ''' propagate to the caller.
    ''' </summary>
    Public Function EfetivarLancamentoHorasBancoHorasFuncionario(ByVal dadosLancamentoBancoHoras As EntidadeBancoDeHora, _
                                                                 ByVal acaoLancamentoHoras As enmTipoAcaoLancamentoBancoHoras) As ResultadoExecucao

        Dim resultadoLancamento As New ResultadoExecucao
        Dim oCapRHBancoHoras As New Repositorio.CapRHBancoHoras
        Dim infoNovo As New Repositorio.CapRHBancoHorasInfo
        Dim infoOrigem As New Repositorio.CapRHBancoHorasInfo

        Try
            resultadoLancamento.Sucesso = True
            Select Case acaoLancamentoHoras
                Case enmTipoAcaoLancamentoBancoHoras.inserir
                    InserirCapRHBancoHoras(dadosLancamentoBancoHoras)

                Case enmTipoAcaoLancamentoBancoHoras.alterar
                    AlterarCapRHBancoHoras(dadosLancamentoBancoHoras)

                Case enmTipoAcaoLancamentoBancoHoras.excluir
                    ExcluirCapRHBancoHoras(dadosLancamentoBancoHoras)

                Case Else
                    resultadoLancamento.Sucesso = False
            End Select
            Return resultadoLancamento
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Inserts one entry row. A quantity of exactly zero returns without writing anything.
    ''' </summary>
    Public Sub InserirCapRHBancoHoras(ByVal dadosLancamentoBancoHoras As EntidadeBancoDeHora)
        Dim oCapRHBancoHoras As New Repositorio.CapRHBancoHoras
        Dim strSql As New Text.StringBuilder

        Try
            If dadosLancamentoBancoHoras.QuantidadeHoras = 0 Then
                Exit Sub
            End If
            ' Column order and placeholders must stay aligned: eleven columns map to {0}–{10}. The
            ' month {2} and the user {6} are quoted. The date {7} is left bare because
            ' FormatarDataBD supplies its literal form.
            strSql.Append(String.Format("INSERT INTO CapRHBancoHoras
                        (NumSeq_CapRhBH, NumCapRh_CapRhBH, DataFolha_CapRhBH, TipoLanc_CapRhBH, Quantidade_CapRhBH, StatusBanco_CapRhBH, UsrAlt_CapRhBH, DataAlt_CapRhBH, HorasLanc_CaprhBH, MinutosLanc_CaprhBH, NumBhs_CapRhBH ) VALUES (	
                        {0},
	                    {1},
                        '{2}',
	                    {3},
	                    {4},
	                    {5},
	                    '{6}',
	                    {7},
                        {8},
                        {9},
                        {10}
                        )", _
                        dadosLancamentoBancoHoras.Sequencia,
                              dadosLancamentoBancoHoras.NumCapRH,
                                Date.Parse(dadosLancamentoBancoHoras.MesFolha).ToString("yyyy/MM/dd"),
                                    dadosLancamentoBancoHoras.Tipo,
                                        Str(dadosLancamentoBancoHoras.QuantidadeHoras),
                                                dadosLancamentoBancoHoras.Status,
                                                        Replace(dadosLancamentoBancoHoras.usuario, "'", "''"),
                                                            MetodosGerais.FormatarDataBD(dadosLancamentoBancoHoras.DataLancamento, True),
                                                                dadosLancamentoBancoHoras.HorasLanc,
                                                                        dadosLancamentoBancoHoras.MinutosLanc,
                                                                                dadosLancamentoBancoHoras.NumBancoHoraSind))

            oCapRHBancoHoras.ExecuteSql(strSql.ToString)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Updates type, quantity, hours, minutes, status, user and date of an entry matched only by
    ''' sequence and NumCapRH. The payroll month and union bank link are left unchanged. Unlike the
    ''' insert, a zero quantity is still written.
    ''' </summary>
    Public Sub AlterarCapRHBancoHoras(ByVal dadosLancamentoBancoHoras As EntidadeBancoDeHora)
        Dim oCapRHBancoHoras As New Repositorio.CapRHBancoHoras
        Dim strSql As New Text.StringBuilder

        Try
            strSql.Append(String.Format(" UPDATE CapRHBancoHoras SET TipoLanc_CapRhBH = {0},
                                    Quantidade_CapRhBH = {1},
                                    HorasLanc_CaprhBH = {2},
                                    MinutosLanc_CaprhBH = {3},
                                    StatusBanco_CapRhBH = {4},
                                    UsrAlt_CapRhBH = '{5}',
                                    DataAlt_CapRhBH = {6}
                        WHERE NumSeq_CapRhBH = {7}
                        AND NumCapRh_CapRhBH = {8}", dadosLancamentoBancoHoras.Tipo,
                                Str(dadosLancamentoBancoHoras.QuantidadeHoras),
                                                dadosLancamentoBancoHoras.HorasLanc,
                                                        dadosLancamentoBancoHoras.MinutosLanc,
                                                                    dadosLancamentoBancoHoras.Status,
                                                                            Replace(dadosLancamentoBancoHoras.usuario, "'", "''"),
                                                                                    MetodosGerais.FormatarDataBD(dadosLancamentoBancoHoras.DataLancamento, True),
                                                                                                dadosLancamentoBancoHoras.Sequencia,
                                                                                                        dadosLancamentoBancoHoras.NumCapRH))
            oCapRHBancoHoras.ExecuteSql(strSql.ToString)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Copies an entry into a repository info object field by field. The alteration date is always
    ''' stamped with the current time rather than taken from DataLancamento.
    ''' </summary>
    Public Function MontarInfoCapRHBancoHoras(ByVal dadosLancamento As EntidadeBancoDeHora) As Repositorio.CapRHBancoHorasInfo
        Dim lancamentoInfo As New Repositorio.CapRHBancoHorasInfo
        Try
            With lancamentoInfo
                .NumSeq_CapRhBH = dadosLancamento.Sequencia
                .NumCapRh_CapRhBH = dadosLancamento.NumCapRH
                .DataFolha_CapRhBH = dadosLancamento.MesFolha
                .TipoLanc_CapRhBH = dadosLancamento.Tipo
                .Quantidade_CapRhBH = dadosLancamento.QuantidadeHoras
                .HorasLanc_CapRhBH = dadosLancamento.HorasLanc
                .MinutosLanc_CapRhBH = dadosLancamento.MinutosLanc
                .StatusBanco_CapRhBH = dadosLancamento.Status
                .UsrAlt_CapRhBH = dadosLancamento.usuario
                .DataAlt_CapRhBH = Now
                .NumBhs_CapRhBH = dadosLancamento.NumBancoHoraSind
            End With
            Return lancamentoInfo
        Catch ex As Exception
            Throw ex
        End Try
    End Function


End Class
