' Checks whether cost and disbursement amounts differ for a company and site, first trying to
' repair each affected payment process and then reporting whatever still differs.
' ValidarCustoDesembolsoGestaoPlan runs a query built from the company and site, and for each
' returned process runs a decimal correction, SI generation and a percentage update. It then
' reruns the same query, drops two work tables with the batch from LimparTabelasTemporarias, and
' turns any remaining rows into a report. Progress goes out through _EventosAcoesValue, and a
' second check from ValidarCustoDesembolsoProjecaoCont is merged into the result.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers
Imports UAUADODB

Partial Public Class GerPlanejamentoObra

    ''' <summary>
    ''' Returns success with no message when the query yields no rows, either before or after the
    ''' corrections. Otherwise it returns failure with a multi-line report. Any exception also ends
    ''' in failure, carrying the exception text.
    ''' </summary>
    Public Function ValidarCustoDesembolsoGestaoPlan(ByVal empresa As Short, ByVal obra As String) As ResultadoExecucao
        Dim retorno = New ResultadoExecucao()
        Dim validacao As New StringBuilder()
        Dim sqlValidacao As String
        Dim repCntDesembolso As New Repositorio.CntDesembolso()
        Dim rs As Recordset = New RecordsetClass()
        Dim repGerValidacoesProcessoPagamento As Obras.GerValidacoesProcessoPagamento
        Dim geradorSi As GerSiAprov
        Dim moeda As String

        Try

            ' Success is set first so that both early returns report success without further
            ' assignment.
            retorno.Sucesso = True
            _EventosAcoesValue.onExecutarAcao("Montando consulta para validação de custo x desembolso.")
            sqlValidacao = MontarConsultaValidarCustoDesembolsoGestaoPlan(empresa, obra)

            ' The built text is executed as a stored-procedure command, and the same string is
            ' reused for the second query.
            rs = repCntDesembolso.LoadSqlRecordset(sqlValidacao, Nothing, CommandTypeEnum.adCmdStoredProc)

            ' With no differing rows there is nothing to correct or report.
            If rs Is Nothing OrElse rs.EOF Then
                Return retorno
            End If

            ' These helpers, the currency and the upper-cased user are set up once and reused for
            ' every row of the loop.
            geradorSi = New GerSiAprov()
            moeda = New GerConfiguracoesUAU().ObterMoedaAtiva(UCase(Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU))
            repGerValidacoesProcessoPagamento = New GerValidacoesProcessoPagamento()

            Dim repProjecaoSi As New ProjecaoSI()

            Do While Not rs.EOF

                ' The message embeds the process number, current position and total, and the
                ' position and total are also passed as separate numbers.
                _EventosAcoesValue.onExecutarAcao(String.Format("Atualizando os percentuais do processo {0}.    {1} de {2}.",
                                                                rs.Fields("Num_proc").Value,
                                                                rs.AbsolutePosition,
                                                                rs.RecordCount),
                                                  rs.AbsolutePosition,
                                                  rs.RecordCount)

                ' Only company, site and process number come from the row; every other argument is
                ' a fixed literal.
                repGerValidacoesProcessoPagamento.CorrigeDiferencaDecimalVinculoItemProc(rs.Fields("Empresa_itsi").Value,
                                                                                         rs.Fields("Obra_itsi").Value,
                                                                                         rs.Fields("Num_proc").Value,
                                                                                         "",
                                                                                         False,
                                                                                         "",
                                                                                         0,
                                                                                         -1,
                                                                                         -1)

                ' Runs for the same process before the percentage update below, so the order of
                ' these three calls per row is kept.
                geradorSi.GerarSIsPorProcesso(rs.Fields("Empresa_itsi").Value, rs.Fields("Obra_itsi").Value, rs.Fields("Num_proc").Value)

                geradorSi.AtualizaPorcentItemProcSi(rs.Fields("Empresa_itsi").Value,
                                                    rs.Fields("Obra_itsi").Value,
                                                    rs.Fields("Num_proc").Value,
                                                    moeda,
                                                    UCase(Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU),
                                                    False,
                                                    False,
                                                    True,
                                                    0,
                                                    GerSiAprov.FechamentoAutomatico.fecConsultar,
                                                    False,
                                                    False)
                ' Without advancing, the loop would repeat the same row forever.
                rs.MoveNext()
            Loop

            ' Rerunning after the corrections leaves only the rows the corrections did not
            ' resolve; the rows are loaded before the work tables are dropped.
            rs = repCntDesembolso.LoadSqlRecordset(sqlValidacao, Nothing, CommandTypeEnum.adCmdStoredProc)

            '' Limpa as tabelas que podem ter ficado sujas devido ao banco de dados estar sendo acessado por outros
            '' transações simultaneas
            repCntDesembolso.ExecuteSql(LimparTabelasTemporarias, Nothing, CommandTypeEnum.adCmdText, 0)

            ' Every difference was resolved by the corrections, so validation passes.
            If rs Is Nothing OrElse rs.EOF Then
                Return retorno
            End If

            validacao.AppendLine("Não é possível gravar a gestão do planejamento, pois o custo e desembolso estão diferentes para os seguintes insumos:")
            validacao.AppendLine("")

            Do While Not rs.EOF

                _EventosAcoesValue.onExecutarAcao(String.Format("Gerando relatório de inconsistências: {0}.    {1} de {2}.",
                                                                rs.Fields("Num_proc").Value,
                                                                rs.AbsolutePosition,
                                                                rs.RecordCount),
                                                  rs.AbsolutePosition,
                                                  rs.RecordCount)

                ' Each remaining row becomes one block of labeled lines ending in a dashed
                ' separator.
                validacao.AppendLine($"Empresa: {rs.Fields("Empresa_itsi").Value} - {rs.Fields("Desc_emp").Value}")
                validacao.AppendLine($"Obra: {rs.Fields("Obra_itsi").Value} - {rs.Fields("descr_obr").Value}")
                validacao.AppendLine($"Contrato PL.: {rs.Fields("Contrato_itsi").Value}")
                validacao.AppendLine($"Produto PL.: {rs.Fields("Prod_itsi").Value} - {rs.Fields("Descricao_psc").Value}")
                validacao.AppendLine($"Item PL.: {rs.Fields("Item_itsi").Value}")
                validacao.AppendLine($"Servico PL.: {rs.Fields("Comp_itsi").Value} - {rs.Fields("Descr_comp").Value}")
                validacao.AppendLine($"Insumo PL.: {rs.Fields("InsumoPL_itsi").Value} - {rs.Fields("Descr_ins").Value}")
                ' The month is shown as a two-digit month and four-digit year.
                validacao.AppendLine($"Mês PL.: {Format(rs.Fields("PLMes_itsi").Value, "MM/yyyy")}")
                validacao.AppendLine($"Processo: {rs.Fields("Num_proc").Value}")
                ' A null cost or disbursement is shown as zero. Difference, addition and discount
                ' below are formatted without that null guard.
                validacao.AppendLine($"ValorCusto: {FormatCurrency(If(IsDBNull(rs.Fields("ValorCusto").Value), 0, rs.Fields("ValorCusto").Value))}")
                validacao.AppendLine($"ValorDesembolso: {FormatCurrency(If(IsDBNull(rs.Fields("ValorDesembolso").Value), 0, rs.Fields("ValorDesembolso").Value))}")
                validacao.AppendLine($"Diferenca: {FormatCurrency(rs.Fields("Diferenca").Value)}")
                validacao.AppendLine($"Acréscimo: {FormatCurrency(rs.Fields("Acrescimo").Value)}")
                validacao.AppendLine($"Desconto: {FormatCurrency(rs.Fields("Desconto").Value)}")
                validacao.AppendLine(New String("-"c, 50))
                validacao.AppendLine("")

                rs.MoveNext()
            Loop

            ' The local result is replaced by the second check's outcome.
            retorno = ValidarCustoDesembolsoProjecaoCont(empresa, obra)

            ' Its message is appended to the report only when that check failed.
            If Not retorno.Sucesso Then
                validacao.AppendLine(retorno.Mensagem)
            End If

            ' Reaching this point means at least one row still differed, so the result is forced
            ' to failure with the full report, whatever the second check returned.
            retorno.LimparMensagem()
            retorno.Mensagem = validacao.ToString()
            retorno.Sucesso = False

            Return retorno

        Catch ex As Exception
            ' Any exception ends the validation as a failure carrying the exception message.
            retorno.Sucesso = False
            retorno.Mensagem = ex.Message
            Return retorno
        End Try

    End Function

    ''' <summary>
    ''' Builds a T-SQL batch that drops each of the two tables only if OBJECT_ID finds it as a user
    ''' table ('U'), so the batch runs without error when they are already gone.
    ''' </summary>
    Private Function LimparTabelasTemporarias() As String

        Dim sql As New StringBuilder()

        sql.AppendLine("IF OBJECT_ID('dbo.custo_diff_desembolso', 'U') IS NOT NULL DROP TABLE dbo.custo_diff_desembolso;")

        sql.AppendLine("IF OBJECT_ID('dbo.processos', 'U') IS NOT NULL DROP TABLE dbo.processos;")

        sql.AppendLine()

        Return sql.ToString()

    End Function


End Class
