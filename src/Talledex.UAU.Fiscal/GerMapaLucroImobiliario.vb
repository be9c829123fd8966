' Sets or reverts the approval status of updated-budget rows for each project, records a comment
' for each change, and builds the SQL text, temp-table column lists and spreadsheets used by the
' map screens. Approval requests reach the shared list _ListaDeMapasOrcamentoAtualizado in two
' ways: one at a time through AdicionaItemAListaDeMapas, or in bulk from the fiscal-closing
' callback registered in PreencheGerFechamFiscal. The approval routine reduces the requests to one
' month range per project, runs one UPDATE per project, posts the comments on background tasks and
' then the list is cleared. The MontaConsulta functions only return query text for the caller to
' run, except MontaConsultaOrcamentoAtualizado, which first creates the temp table its query
' reads. The temp-table builders return column lists whose order matches the SELECT lists produced
' while a map is being processed. CriarOrcamentoAutomatico and DeletarOrcamentoAutomatico add and
' remove the budget rows marked with origin 1.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Repositorio

''' <summary>
''' ComClass exposes the public members of this class to COM clients as well as to .NET callers.
''' </summary>
<ComClass()>
Public Class GerMapaLucroImobiliario

    ''' <summary>
    ''' Comma-separated header names of the configuration sheet. GerarModeloLayoutConfigMapaLucro
    ''' writes them as the template header, and VerificaColunasPlanoConta checks an imported
    ''' recordset against the same text. Any change here therefore changes both the template users
    ''' receive and the layout the import accepts.
    ''' </summary>
    Private Const colunasConfigMapaLucro As String = "Projeto, Mes, Ano, Descricao, Valor, Terreno, Permuta, ValorJusto, CapPermuta"

    ''' <summary>
    ''' Pending (project, saldo date) pairs waiting for approval. AdicionaItemAListaDeMapas appends
    ''' to it. The parameterless AprovaDesaprovaMapaLucroImobiliario overload and
    ''' AprovaMapaProjetoAposFechamentoContabil both pass it on and clear it afterwards, so anything
    ''' added before either of them runs is swept into that run. Duplicate pairs are kept, and the
    ''' later grouping by project merges them.
    ''' </summary>
    Private _ListaDeMapasOrcamentoAtualizado As New List(Of ParametrosMapa)
    ''' <summary>
    ''' Fiscal-closing manager set by PreencheGerFechamFiscal; it is used only to register the
    ''' approval callback.
    ''' </summary>
    Private _GerFechamFiscal As GerFechamFiscal

    ''' <summary>
    ''' One approval request: a project number and the saldo month it refers to.
    ''' FuncaoChamadaPosAgrupamentoProjeto merges all requests of the same project into a single
    ''' month range, so the order and count of entries for one project do not matter beyond their
    ''' earliest and latest dates.
    ''' </summary>
    Public Class ParametrosMapa
        Public Property NumeroProjeto As Integer
        Public Property DataSaldoProjeto As Date

        Public Sub New(numeroProjeto As Integer, dataSaldoProjeto As Date)
            Me.NumeroProjeto = numeroProjeto
            Me.DataSaldoProjeto = dataSaldoProjeto
        End Sub

        Public Sub New()
        End Sub
    End Class

    Public Class AgrupamentoMapa
        Public Property NumeroProjeto As Integer
    End Class

    ''' <summary>
    ''' Stores the fiscal-closing manager and hands it AprovaMapaProjetoAposFechamentoContabil as a
    ''' callback, so that an accounting close can trigger approval or reversal of every map of the
    ''' closed company. The automatic approval is in place only after this call has been made.
    ''' </summary>
    Public Sub PreencheGerFechamFiscal(oFechamFiscal As GerFechamFiscal)

        Me._GerFechamFiscal = oFechamFiscal

        ' AddressOf binds the callback to this instance. The callback therefore works on this
        ' object's shared request list, including any requests already queued on it.
        _GerFechamFiscal.RegistraCallBackAprovacaoMapaProjeto(AddressOf AprovaMapaProjetoAposFechamentoContabil)

    End Sub

    ''' <summary>
    ''' Month range for one project, from the earliest to the latest saldo date among its requests.
    ''' DataMesFinal bounds the approval UPDATE and DataMesInicial bounds the reversal UPDATE. Both
    ''' dates appear in the comment text.
    ''' </summary>
    Public Class ParametrosMapaMesInicialFinal

        Public Property NumeroProjeto As Integer
        Public Property DataMesInicial As Date
        Public Property DataMesFinal As Date

        Public Sub New(numeroProjeto As Integer, DataMesInicial As Date, DataMesFinal As Date)

            Me.NumeroProjeto = numeroProjeto
            Me.DataMesInicial = DataMesInicial
            Me.DataMesFinal = DataMesFinal

        End Sub

        Public Sub New()
        End Sub

    End Class

    ''' <summary>
    ''' Key selector for the GroupBy in AprovaDesaprovaMapaLucroImobiliario: requests are grouped by
    ''' project number alone, whatever their dates.
    ''' </summary>
    Private Function FuncaoChamadaNoAgrupamentoProjeto() As Func(Of ParametrosMapa, Integer)
        Return Function(parametro As ParametrosMapa) parametro.NumeroProjeto
    End Function

    ''' <summary>
    ''' Result selector for the same GroupBy. It turns each project's group into one
    ''' ParametrosMapaMesInicialFinal holding the smallest and largest DataSaldoProjeto. For project
    ''' 7 with requests in months 3, 1 and 5 of one year, the result is project 7 running from month
    ''' 1 to month 5. GroupBy never produces an empty group, so Min and Max always have values.
    ''' </summary>
    Private Function FuncaoChamadaPosAgrupamentoProjeto() As Func(Of Integer, IEnumerable(Of ParametrosMapa), ParametrosMapaMesInicialFinal)
        Return Function(agrupamento, lista) New ParametrosMapaMesInicialFinal(agrupamento, lista.Min(Function(d) d.DataSaldoProjeto), lista.Max(Function(d) d.DataSaldoProjeto))
    End Function

    ''' <summary>
    ''' Writes bytAprovaOuDesaprova into Status_moa for each project in listaMapa and logs one
    ''' internal comment per project. Requests are first reduced to one month range per project and
    ''' handled in ascending project order. Each UPDATE runs synchronously, while its comment is
    ''' posted on a background task that is awaited at the end. An empty list produces no groups, no
    ''' UPDATE and a wait that completes at once. Any failure is rethrown as ExceptionValidacaoUAU
    ''' with the ErroAtualizarMapaLucroImobiliario code.
    ''' </summary>
    Public Sub AprovaDesaprovaMapaLucroImobiliario(bytAprovaOuDesaprova As Byte, listaMapa As List(Of ParametrosMapa), origemDeChamada As String)

        Try
            Dim stComentario As New System.Text.StringBuilder
            Dim buMapaOrcamentoAtualizado As New MapaOrcamentoAtualizado
            Dim oGerAnexo As GerAnexo
            Dim tasks As List(Of Task)

            oGerAnexo = New GerAnexo()
            tasks = New List(Of Task)

            ' Groups the requests by project and builds each group's month range through the two
            ' selector functions above.
            Dim agrupadoPorProjeto = listaMapa.GroupBy(FuncaoChamadaNoAgrupamentoProjeto, FuncaoChamadaPosAgrupamentoProjeto)

            ' Sorting by project number fixes the order in which the UPDATEs run and the comment
            ' tasks start. ToList materializes the groups once, so the loop does not re-run the
            ' grouping.
            Dim listaOrdenada = agrupadoPorProjeto.OrderBy(Function(x) x.NumeroProjeto).ToList()

            For Each item In listaOrdenada
                ' The same StringBuilder is reused for every project, so it is emptied before each
                ' statement is built.
                stComentario.Clear()

                stComentario.Append("UPDATE MapaOrcamentoAtualizado ")
                ' Status_moa receives the byte as a plain number. The project filter and the month
                ' filter that follow are appended to this same statement.
                stComentario.AppendFormat("   SET Status_moa = {0}", bytAprovaOuDesaprova)
                stComentario.AppendFormat("WHERE NumMpprj_moa = {0}", item.NumeroProjeto)

                ' A value of 0 changes every stored month up to and including the end of the
                ' range; any other value changes every month from the start of the range onward.
                ' For project 7 with a range of months 1 to 5, a 0 reaches month 5 and all earlier
                ' months, while a 1 reaches month 1 and all later months already stored for that
                ' project.
                If bytAprovaOuDesaprova = 0 Then
                    stComentario.AppendFormat("   AND DataSaldo_moa <= {0} ", FormatarDataBD(item.DataMesFinal, False))
                Else
                    stComentario.AppendFormat("   AND DataSaldo_moa >= {0} ", FormatarDataBD(item.DataMesInicial, False))
                End If

                ' Runs the UPDATE synchronously through the MapaOrcamentoAtualizado business
                ' object before the project's comment task is queued, so a comment is only posted
                ' after its update has succeeded. An exception here leaves the loop at once, and
                ' this call does not wait for tasks already queued for earlier projects.
                buMapaOrcamentoAtualizado.ExecuteSql(stComentario.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

                ' Lambda that records the change as an internal comment and then refreshes the
                ' comment links under the project's key. It captures oGerAnexo,
                ' bytAprovaOuDesaprova and origemDeChamada, so every task uses the same GerAnexo
                ' instance.
                Dim inserirComentario As Action(Of ParametrosMapaMesInicialFinal) =
                    Sub(parametro As ParametrosMapaMesInicialFinal)
                        Try
                            ' Comments are filed under the text CONFIGMAPA followed by the project
                            ' number, for example CONFIGMAPA 7. Both calls below use this key.
                            Dim chaveAgrupacao As String = "CONFIGMAPA " & parametro.NumeroProjeto

                            ' The message is built from the caller's origin, then aprovado when
                            ' the byte is 0 and desaprovado otherwise, then the range in MM-yyyy
                            ' form. The timestamp is the current local time and the author is the
                            ' current user in upper case.
                            oGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, chaveAgrupacao, origemDeChamada & " - O mapa foi " & IIf(bytAprovaOuDesaprova = 0, "aprovado", "desaprovado") & " - Mês/ano " & parametro.DataMesInicial.ToString("MM-yyyy") & " até " & parametro.DataMesFinal.ToString("MM-yyyy") & ".", Now, UAUInfra.ContextoSeguranca.UsuarioUAU.ToUpper, 0, Nothing, GerAnexo.TipoSelecaoComentario.Todos, Nothing)

                            ' Called right after the insert with the same key, so the comment
                            ' links of the project include the new entry.
                            oGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chaveAgrupacao, String.Empty, True)
                        Catch ex As Exception
                            Throw
                        End Try
                    End Sub

                ' Each project's comment runs on the thread pool. The For Each variable item is a
                ' fresh variable on every iteration, so each lambda receives its own project and
                ' range.
                tasks.Add(Task.Run(Sub() inserirComentario(item)))

            Next

            ' Blocks until every comment task has ended. If any task failed, Wait throws an
            ' AggregateException, and the Catch below turns it into ExceptionValidacaoUAU using
            ' its message.
            Task.WhenAll(tasks).Wait()

        Catch ex As Exception
            Throw New ExceptionValidacaoUAU(ex.Message, Nothing, EnumErrosUAU.ErroAtualizarMapaLucroImobiliario)
        End Try

    End Sub

    ''' <summary>
    ''' Queues one approval request in the shared list without touching the database. Nothing is
    ''' written until one of the AprovaDesaprova routines or the fiscal-closing callback processes
    ''' the list. Any exception raised while adding is swallowed, so callers get no signal of
    ''' failure.
    ''' </summary>
    Public Sub AdicionaItemAListaDeMapas(numMapa As Integer, dataSaldo As Date)

        Try
            _ListaDeMapasOrcamentoAtualizado.Add(New ParametrosMapa(numMapa, dataSaldo))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Processes the shared request list and then empties it. If the inner call throws, Clear is
    ''' skipped and the pending requests stay in the list for the next call. The inner
    ''' ExceptionValidacaoUAU is wrapped once more, keeping the same message and error code.
    ''' </summary>
    Public Sub AprovaDesaprovaMapaLucroImobiliario(bytAprovaOuDesaprova As Byte, origemChamada As String)
        Try
            AprovaDesaprovaMapaLucroImobiliario(bytAprovaOuDesaprova, _ListaDeMapasOrcamentoAtualizado, origemChamada)
            _ListaDeMapasOrcamentoAtualizado.Clear()
        Catch ex As Exception
            Throw New ExceptionValidacaoUAU(ex.Message, Nothing, EnumErrosUAU.ErroAtualizarMapaLucroImobiliario)
        End Try
    End Sub


    ''' <summary>
    ''' Callback run by the fiscal-closing manager. When the close matches the combination checked
    ''' below and the general setting allows it, every map project of the closed company is queued
    ''' with the close date, and the batch is approved or reverted according to the close status. In
    ''' every other case nothing happens. Exceptions reach the fiscal-closing code unchanged.
    ''' </summary>
    Public Sub AprovaMapaProjetoAposFechamentoContabil(infoFechaFiscal As FechaFiscalInfo)

        Dim itensMapaProjeto As New MapaProjeto
        Dim oGerConfiguracoesUAU As GerConfiguracoesUAU = New GerConfiguracoesUAU()

        Try

            ' All three conditions must hold: ContabilSocietario_fef equal to 1, Tipo_Fef equal to
            ' 4, and the general setting WAprovarMapasProcessados equal to the exact text Sim.
            ' Because of AndAlso, the setting is read only when the first two conditions are true.
            If (infoFechaFiscal.ContabilSocietario_fef = 1 AndAlso infoFechaFiscal.Tipo_Fef = 4 AndAlso oGerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WAprovarMapasProcessados", "-1") = "Sim") Then

                Dim _statusMapa As Byte

                ' Filters MapaProjeto to the rows whose company equals the closed company, then
                ' loads them.
                itensMapaProjeto.Where.Empresa_mpprj.Value = infoFechaFiscal.Empresa_Fef
                itensMapaProjeto.Query.Load("AND")
                ' Every project is queued with the same date, Data_Fef, so after grouping each
                ' range starts and ends on that date. Requests that were already pending in the
                ' shared list are processed in the same batch.
                While Not itensMapaProjeto.DefaultView.EOF
                    AdicionaItemAListaDeMapas(itensMapaProjeto.DefaultView.Fields("Num_mpprj").Value, infoFechaFiscal.Data_Fef)
                    itensMapaProjeto.DefaultView.MoveNext()
                End While

                ' Close status 1 maps to byte 0, which sets Status_moa to 0 for months up to the
                ' close date and is logged as aprovado. Any other status maps to 1, which sets
                ' Status_moa for months from the close date onward and is logged as desaprovado.
                If infoFechaFiscal.Status_Fef = 1 Then
                    _statusMapa = 0
                Else
                    _statusMapa = 1
                End If

                ' Calls the list-taking overload directly and clears the list afterwards. If the
                ' call throws, Clear is not reached and the queued entries remain for a later run.
                AprovaDesaprovaMapaLucroImobiliario(_statusMapa, _ListaDeMapasOrcamentoAtualizado, "Tela: Fechamento contábil")
                _ListaDeMapasOrcamentoAtualizado.Clear()

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes an empty configuration template to caminhoArquivo on a sheet named Plan1, with the
    ''' header taken from colunasConfigMapaLucro. No recordset is passed and the description list is
    ''' empty, unlike GerarPlanilhaParcelas, which passes both data and column descriptions. The
    ''' helper's ResultadoExecucao is returned as is.
    ''' </summary>
    Public Function GerarModeloLayoutConfigMapaLucro(caminhoArquivo As String) As ResultadoExecucao
        Dim resultado As ResultadoExecucao

        Try
            Dim ofcsArquivoExcel As New Comp.Utilitarios.Excel.ArquivoExcel()
            Dim colunas As List(Of String) = New List(Of String)
            Dim nomePlanilha = "Plan1"

            resultado = ofcsArquivoExcel.GerarModeloSemDependenciaExcel(caminhoArquivo, nomePlanilha, colunasConfigMapaLucro, colunas, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

        Catch ex As Exception
            Throw ex
        End Try

        Return resultado
    End Function

    ''' <summary>
    ''' Checks the columns of a recordset read from an imported sheet against colunasConfigMapaLucro
    ''' through the Excel helper, and returns its ResultadoExecucao. It uses the same constant as
    ''' the template writer above, so the two always agree on the expected header.
    ''' </summary>
    Public Function VerificaColunasPlanoConta(rsDados As UAUADODB.Recordset) As ResultadoExecucao
        Dim resultado As ResultadoExecucao

        Try
            Dim arquivoExcel As New Comp.Utilitarios.Excel.ArquivoExcel()
            resultado = arquivoExcel.VerificarColunas(colunasConfigMapaLucro, rsDados)

        Catch ex As Exception
            Throw ex
        End Try

        Return resultado
    End Function

    ''' <summary>
    ''' Exports rsSaldoFinalCliente to a sheet named Parcelas in nomeArquivo. The header row comes
    ''' from the comma-separated text assembled in stModelo, and the descriptive texts come from
    ''' colunas. Both hold 31 entries in the same order, so a column added, removed or moved in one
    ''' must be changed at the same position in the other.
    ''' </summary>
    Public Function GerarPlanilhaParcelas(nomeArquivo As String, rsSaldoFinalCliente As UAUADODB.Recordset) As ResultadoExecucao
        Dim resultado As ResultadoExecucao

        Dim ofcsArquivoExcel As New Comp.Utilitarios.Excel.ArquivoExcel()
        Dim nomePlanilha = "Parcelas"
        Dim stModelo As New System.Text.StringBuilder
        Dim colunas As List(Of String) = New List(Of String)
        Try

            ' Header labels carry the letters A to F that later labels use as formulas. For
            ' example, % Contas a Receber is E/B and SFC pelo % de Contas a Receber is F*A, so
            ' with E = 300 and B = 1000, F is 30% and applies to the client's final balance A.
            stModelo.Append("ID,Identificador Unid.,Dt. Saldo,Projeto,Empresa,Obra,Cód. Cli.,Venda,Produto,Personalização,Tipo Parcela,Num. Parcela,Num. Parc. Geral,")
            stModelo.Append("Dt. Venda,Dt. Vencimento,Prazo Parcela,Saldo Final de Cliente (A),Total Receita Mapa (B),Total Receita Mapa (Financiamento) (C),% Curva Obra (D),")
            stModelo.Append("Receita Mapa (E). Se Parc. Finc. (C*D),% Contas a Receber (E/B) (F),SFC pelo % de Contas a Receber (F*A),SFC pela Dif. Financ (SOMA(E) <= A),")
            stModelo.Append("Curto/Longo Prazo pela Curva de Obra,Cálculo Receita Curto/Longo Prazo,% POC,Descrição Empresa,Descrição Obra,Descrição Projeto,Nome Cli.")

            ' Descriptions are listed in the same order as the header labels, one per column. The
            ' multi-line entries use vbNewLine to list the coded values that column can hold.
            colunas.Add("ID")
            colunas.Add("Código de Identficação da Unidade")
            colunas.Add("Data do Saldo Financeiro")
            colunas.Add("Número do Projeto")
            colunas.Add("Código da Empresa")
            colunas.Add("Código da Obra")
            colunas.Add("Código do cliente principal da venda")
            colunas.Add("Número da Venda")
            colunas.Add("Número do Produto")
            colunas.Add("Número da Personalização")
            colunas.Add("Tipo da Parcela")
            colunas.Add("Número da Parcela")
            colunas.Add("Número da Parcela Geral")
            colunas.Add("Data da Venda")
            colunas.Add("Data do Vecimento da Parcela")
            colunas.Add("Tipo do Prazo da Parcela:" & vbNewLine & "0 - Curto Prazo" & vbNewLine & "1 - Longo Prazo")
            colunas.Add("Saldo Final de Cliente no período")
            colunas.Add("Valor Total da Receita no Mapa de Lucro Imobiliário")
            colunas.Add("Valor Total da Receita das parcelas de financiamento, no Mapa de Lucro Imobiliário")
            colunas.Add("Percentual da Curva de Obra no período")
            colunas.Add("Valor Total de Contas a Receber no período")
            colunas.Add("Percentual de contas a receber no período")
            colunas.Add("Saldo Final de Cliente pelo percentual de Contas as Receber")
            colunas.Add("Saldo Final de Cliente pela Difereça Financeira, até atingir Saldo Final de Cliente")
            colunas.Add("Considera Curva de Obra no cáculo (curto/longo prazo): " & vbNewLine & "0 - Não" & vbNewLine & "1 - Sim")
            colunas.Add("Configuração de Cálculo (curto/longo prazo):" & vbNewLine & "1 - Pela dif. financ." & vbNewLine & "2 - Pelo % de contas a receber")
            colunas.Add("Percentual de Obra Concluída")
            colunas.Add("Descrição da Empresa")
            colunas.Add("Descrição da Obra")
            colunas.Add("Descrição do Projeto")
            colunas.Add("Nome do cliente principal da venda")

            ' Passes the recordset as the sheet's data; the five trailing arguments stay Nothing,
            ' as in the template method.
            resultado = ofcsArquivoExcel.GerarModeloSemDependenciaExcel(nomeArquivo, nomePlanilha, stModelo.ToString, colunas, rsSaldoFinalCliente, Nothing, Nothing, Nothing, Nothing, Nothing)

        Catch ex As Exception
            Throw
        End Try

        Return resultado
    End Function

    ''' <summary>
    ''' Returns the SQL that splits IRPJ, PIS, COFINS and CSLL per sale into short term, long term
    ''' and customer advance, together with deferred parts and totals. The flags are tested in this
    ''' order. limpaGrid gives an empty query. processandoMapa without consultaDadosProcessados
    ''' computes the taxes from tabTempMapaResolucao. mesRET sums tabelaTemporariaRet per sale.
    ''' consultaDadosProcessados reads tabTempMapaResolucao and compares it with the previous month.
    ''' Otherwise the stored MapaResolucao and MapaResolucaoImposto rows for numProjeto and dtSaldo
    ''' are read. Percent arguments are whole percentages, such as 15 for 15%.
    ''' </summary>
    Public Function MontaConsultaMapaImpostosSegregados(numProjeto As Integer, dtSaldo As Date, limpaGrid As Boolean, Optional adicionalIrpj As Double = 0, Optional somaSaldoFinalCliente As Double = 0, Optional percentualBaseIrpj As Double = 0, Optional percentualAliquotaIrpj As Double = 0, Optional percentualAliquotaPis As Double = 0, Optional percentualAliquotaCofins As Double = 0, Optional percentualBaseCsll As Double = 0, Optional percentualAliquotaCsll As Double = 0, Optional processandoMapa As Boolean = False, Optional tabTempMapaResolucao As String = "", Optional consultaDadosProcessados As Boolean = False, Optional mesRET As Boolean = False, Optional tabelaTemporariaRet As String = "", Optional tabelaTemporariaVendaCessaoDireitoMapaImob As String = "") As String

        Dim stConsulta As New System.Text.StringBuilder

        Try

            If limpaGrid Then
                ' A query that returns no rows; its single column does not match the tax columns
                ' that the other modes return.
                MontaConsultaMapaImpostosSegregados = "SELECT 1 Codigo_emp FROM Empresas WHERE 1 = 0"
            Else

                ' Processing mode: the tax values are computed in SQL from the temp table's
                ' balances, with the percentages written into the text. Every deferred column
                ' comes out as 0, because this mode makes no comparison with a previous month.
                If processandoMapa And consultaDadosProcessados = False Then

                    ' In this mode VendaRet_mpr carries the sale's NumRet_ven number itself, or 0
                    ' when it is null. The mesRET mode, by contrast, returns only 0 or 1 in this
                    ' column.
                    stConsulta.AppendLine("SELECT Empresa_prc, Obra_itv, NumVend_itv, Cliente_prc, Produto_itv, CodPerson_itv, ISNULL(NumRet_ven, 0) AS VendaRet_mpr, ")

                    ' IRPJ per sale has two parts: its share of the additional IRPJ, in proportion
                    ' to its short-term balance over somaSaldoFinalCliente, plus base times rate
                    ' times the balance, rounded to 2 places. Example: adicionalIrpj 1000,
                    ' somaSaldoFinalCliente 100000, ValFimClienteCurto_mpr 20000, base 8 and rate
                    ' 15. The share is 1000*20000/100000 = 200, the second part is 0.08*0.15*20000
                    ' = 240, and the result is 440. Rows with SaldoFinCliente 0 get 0.
                    stConsulta.AppendLine("   (CASE WHEN MapaResolucao.SaldoFinCliente = 0 THEN 0 ")
                    ' Str always writes the Double with a period as the decimal separator,
                    ' whatever the current culture, so the SQL literal stays valid.
                    ' somaSaldoFinalCliente is a divisor in the text, so it must be nonzero
                    ' whenever any row has a nonzero SaldoFinCliente; the CASE only tests the
                    ' row's own balance.
                    stConsulta.AppendLine("      ELSE ROUND((" & Str(adicionalIrpj) & " * MapaResolucao.ValFimClienteCurto_mpr / " & Str(somaSaldoFinalCliente) & ")")
                    ' Percentages are divided by 100 before being written, so 8 and 15 appear as
                    ' .08 and .15 in the query. MontaConsultaMapaImpostosRet instead writes them
                    ' whole and divides inside SQL.
                    stConsulta.AppendLine("        + (" & Str(percentualBaseIrpj / 100) & " * " & Str(percentualAliquotaIrpj / 100) & " * MapaResolucao.ValFimClienteCurto_mpr),2) ")
                    stConsulta.AppendLine("   END) AS ValIRPJCurtoPrazo_mpri, ")

                    stConsulta.AppendLine("   (CASE WHEN MapaResolucao.SaldoFinCliente = 0 THEN 0 ")
                    stConsulta.AppendLine("      ELSE ROUND((" & Str(adicionalIrpj) & " * MapaResolucao.ValFimClienteLongo_mpr / " & Str(somaSaldoFinalCliente) & ")")
                    stConsulta.AppendLine("        + (" & Str(percentualBaseIrpj / 100) & " * " & Str(percentualAliquotaIrpj / 100) & " * MapaResolucao.ValFimClienteLongo_mpr),2) ")
                    stConsulta.AppendLine("   END) AS ValIRPJLongoPrazo_mpri, ")

                    ' The customer advance gets only base times rate, with no share of the
                    ' additional IRPJ, and 0 when SaldoFinAdiantCliente is 0.
                    stConsulta.AppendLine("   (CASE WHEN MapaResolucao.SaldoFinAdiantCliente = 0 THEN 0 ")
                    stConsulta.AppendLine("      ELSE ROUND(")
                    stConsulta.AppendLine("        " & Str(percentualBaseIrpj / 100) & " * " & Str(percentualAliquotaIrpj / 100) & " * MapaResolucao.SaldoFinAdiantCliente,2) ")
                    stConsulta.AppendLine("   END) AS ValIRPJAdiantamentoCli_mpri, ")

                    stConsulta.AppendLine("   0 AS ValIRPJDiferidoCurtoPrazo_mpri, 0 AS ValIRPJDiferidoLongoPrazo_mpri, 0 AS ValIRPJDiferidoAdiantamentoCli_mpri, ")

                    ' PIS applies its rate straight to each balance, with no base percentage and
                    ' no zero-balance CASE. With rate 0.65 and a short-term balance of 20000, the
                    ' result is ROUND(0.0065*20000, 2) = 130.
                    stConsulta.AppendLine("   ROUND(" & Str(percentualAliquotaPis / 100) & " * MapaResolucao.ValFimClienteCurto_mpr,2) AS ValPISCurtoPrazo_mpri, ")
                    stConsulta.AppendLine("   ROUND(" & Str(percentualAliquotaPis / 100) & " * MapaResolucao.ValFimClienteLongo_mpr,2) AS ValPISLongoPrazo_mpri, ")
                    stConsulta.AppendLine("   ROUND(" & Str(percentualAliquotaPis / 100) & " * MapaResolucao.SaldoFinAdiantCliente,2) AS ValPISAdiantamentoCli_mpri, ")

                    stConsulta.AppendLine("   0 AS ValPISDiferidoCurtoPrazo_mpri, 0 AS ValPISDiferidoLongoPrazo_mpri, 0 AS ValPISDiferidoAdiantamentoCli_mpri, ")

                    stConsulta.AppendLine("   ROUND(" & Str(percentualAliquotaCofins / 100) & " * MapaResolucao.ValFimClienteCurto_mpr,2) AS ValCOFINSCurtoPrazo_mpri, ")
                    stConsulta.AppendLine("   ROUND(" & Str(percentualAliquotaCofins / 100) & " * MapaResolucao.ValFimClienteLongo_mpr,2) AS ValCOFINSLongoPrazo_mpri, ")
                    stConsulta.AppendLine("   ROUND(" & Str(percentualAliquotaCofins / 100) & " * MapaResolucao.SaldoFinAdiantCliente,2) AS ValCOFINSAdiantamentoCli_mpri, ")

                    stConsulta.AppendLine("   0 AS ValCOFINSDiferidoCurtoPrazo_mpri, 0 AS ValCOFINSDiferidoLongoPrazo_mpri, 0 AS ValCOFINSDiferidoAdiantamentoCli_mpri, ")

                    ' CSLL multiplies base and rate the same way as IRPJ: base 12 and rate 9 on
                    ' 20000 give 0.12*0.09*20000 = 216.
                    stConsulta.AppendLine("   ROUND(" & Str(percentualBaseCsll / 100) & " * " & Str(percentualAliquotaCsll / 100) & " * MapaResolucao.ValFimClienteCurto_mpr,2) AS ValCSLLCurtoPrazo_mpri, ")
                    stConsulta.AppendLine("   ROUND(" & Str(percentualBaseCsll / 100) & " * " & Str(percentualAliquotaCsll / 100) & " * MapaResolucao.ValFimClienteLongo_mpr,2) AS ValCSLLLongoPrazo_mpri, ")
                    stConsulta.AppendLine("   ROUND(" & Str(percentualBaseCsll / 100) & " * " & Str(percentualAliquotaCsll / 100) & " * MapaResolucao.SaldoFinAdiantCliente,2) AS ValCSLLAdiantamentoCli_mpri, ")

                    stConsulta.AppendLine("   0 AS ValCSLLDiferidoCurtoPrazo_mpri, 0 AS ValCSLLDiferidoLongoPrazo_mpri, 0 AS ValCSLLDiferidoAdiantamentoCli_mpri, ")

                    'ADICIONAL IRPJ'
                    stConsulta.AppendLine("   (CASE WHEN MapaResolucao.SaldoFinCliente = 0 THEN 0 ")
                    ' The additional IRPJ share is also returned as a column of its own. It equals
                    ' the first term inside the IRPJ columns above, 200 in the IRPJ example. It is
                    ' the last item of the SELECT, so its alias has no trailing comma.
                    stConsulta.AppendLine("      ELSE ROUND(" & Str(adicionalIrpj) & " * MapaResolucao.ValFimClienteCurto_mpr / " & Str(somaSaldoFinalCliente) & ",2)")
                    stConsulta.AppendLine("   END) AS ValAdicIRPJCurtoPrazo_mpri, ")

                    stConsulta.AppendLine("   (CASE WHEN MapaResolucao.SaldoFinCliente = 0 THEN 0 ")
                    stConsulta.AppendLine("      ELSE ROUND(" & Str(adicionalIrpj) & " * MapaResolucao.ValFimClienteLongo_mpr / " & Str(somaSaldoFinalCliente) & ",2)")
                    stConsulta.AppendLine("   END) AS ValAdicIRPJLongoPrazo_mpri ")

                ElseIf mesRET Then

                    ' mesRET mode: sums the per-sale RET rows of tabelaTemporariaRet for each
                    ' person, sale and unit, and compares them with last month's stored
                    ' MapaResolucaoImposto values. VendaRet_mpr becomes 1 for any nonzero
                    ' NumRet_mbir and 0 when it is zero or null.
                    stConsulta.AppendLine("SELECT CodPes_mpr, Nome_pes, Empresa_mpr, Obra_mpr, NumVend_mpr, ProdUnid_mpr, NumPerUnid_mpr, Identificador_unid, CASE WHEN ISNULL(NumRet_mbir, 0) = 0 THEN 0 ELSE 1 END AS VendaRet_mpr,")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValIRPJCurtoPrazo_mbir) AS ValIRPJCurtoPrazo_mpri, SUM(MapaBaseImpostoRET.ValIRPJLongoPrazo_mbir) AS ValIRPJLongoPrazo_mpri, SUM(MapaBaseImpostoRET.ValIRPJAdiantamentoCli_mbir) AS ValIRPJAdiantamentoCli_mpri, ")
                    ' Each deferred value is the current amount minus the same column one month
                    ' earlier. When no earlier row matched, ISNULL makes the earlier value 0, so
                    ' in a sale's first month the deferred value equals the full current amount.
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValIRPJCurtoPrazo_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValIRPJCurtoPrazo_mpri, 0)) AS ValIRPJDiferidoCurtoPrazo_mpri, ")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValIRPJLongoPrazo_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValIRPJLongoPrazo_mpri, 0)) AS ValIRPJDiferidoLongoPrazo_mpri, ")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValIRPJAdiantamentoCli_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValIRPJAdiantamentoCli_mpri, 0)) AS ValIRPJDiferidoAdiantamentoCli_mpri, ")

                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValPISCurtoPrazo_mbir) AS ValPISCurtoPrazo_mpri, SUM(MapaBaseImpostoRET.ValPISLongoPrazo_mbir) AS ValPISLongoPrazo_mpri, SUM(MapaBaseImpostoRET.ValPISAdiantamentoCli_mbir) AS ValPISAdiantamentoCli_mpri, ")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValPISCurtoPrazo_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValPISCurtoPrazo_mpri, 0)) AS ValPISDiferidoCurtoPrazo_mpri, ")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValPISLongoPrazo_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValPISLongoPrazo_mpri, 0)) AS ValPISDiferidoLongoPrazo_mpri, ")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValPISAdiantamentoCli_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValPISAdiantamentoCli_mpri, 0)) AS ValPISDiferidoAdiantamentoCli_mpri, ")

                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValCOFINSCurtoPrazo_mbir) AS ValCOFINSCurtoPrazo_mpri, SUM(MapaBaseImpostoRET.ValCOFINSLongoPrazo_mbir) AS ValCOFINSLongoPrazo_mpri, SUM(MapaBaseImpostoRET.ValCOFINSAdiantamentoCli_mbir) AS ValCOFINSAdiantamentoCli_mpri, ")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValCOFINSCurtoPrazo_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValCOFINSCurtoPrazo_mpri, 0)) AS ValCOFINSDiferidoCurtoPrazo_mpri, ")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValCOFINSLongoPrazo_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValCOFINSLongoPrazo_mpri, 0)) AS ValCOFINSDiferidoLongoPrazo_mpri, ")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValCOFINSAdiantamentoCli_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValCOFINSAdiantamentoCli_mpri, 0)) AS ValCOFINSDiferidoAdiantamentoCli_mpri, ")

                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValCSLLCurtoPrazo_mbir) AS ValCSLLCurtoPrazo_mpri, SUM(MapaBaseImpostoRET.ValCSLLLongoPrazo_mbir) AS ValCSLLLongoPrazo_mpri, SUM(MapaBaseImpostoRET.ValCSLLAdiantamentoCli_mbir) AS ValCSLLAdiantamentoCli_mpri, ")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValCSLLCurtoPrazo_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValCSLLCurtoPrazo_mpri, 0)) AS ValCSLLDiferidoCurtoPrazo_mpri, ")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValCSLLLongoPrazo_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValCSLLLongoPrazo_mpri, 0)) AS ValCSLLDiferidoLongoPrazo_mpri, ")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValCSLLAdiantamentoCli_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValCSLLAdiantamentoCli_mpri, 0)) AS ValCSLLDiferidoAdiantamentoCli_mpri, ")

                    ' Each total is short term plus long term minus the advance; for example 440 +
                    ' 300 - 100 = 640.
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValIRPJCurtoPrazo_mbir + MapaBaseImpostoRET.ValIRPJLongoPrazo_mbir - MapaBaseImpostoRET.ValIRPJAdiantamentoCli_mbir) AS TotalIRPJNormal,")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValPISCurtoPrazo_mbir + MapaBaseImpostoRET.ValPISLongoPrazo_mbir - MapaBaseImpostoRET.ValPISAdiantamentoCli_mbir) AS TotalPISNormal,")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValCOFINSCurtoPrazo_mbir + MapaBaseImpostoRET.ValCOFINSLongoPrazo_mbir - MapaBaseImpostoRET.ValCOFINSAdiantamentoCli_mbir) AS TotalCOFINSNormal,")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValCSLLCurtoPrazo_mbir + MapaBaseImpostoRET.ValCSLLLongoPrazo_mbir - MapaBaseImpostoRET.ValCSLLAdiantamentoCli_mbir) AS TotalCSLLNormal,")

                    ' The deferred totals apply the same rule to the month-over-month differences.
                    ' With current values 440, 300 and 100 and previous values 400, 250 and 60,
                    ' the result is (40 + 50) - 40 = 50.
                    stConsulta.AppendLine("   SUM((MapaBaseImpostoRET.ValIRPJCurtoPrazo_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValIRPJCurtoPrazo_mpri, 0) + (MapaBaseImpostoRET.ValIRPJLongoPrazo_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValIRPJLongoPrazo_mpri, 0))) - (MapaBaseImpostoRET.ValIRPJAdiantamentoCli_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValIRPJAdiantamentoCli_mpri, 0))) AS TotalIRPJDiferido,")
                    stConsulta.AppendLine("   SUM((MapaBaseImpostoRET.ValPISCurtoPrazo_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValPISCurtoPrazo_mpri, 0) + (MapaBaseImpostoRET.ValPISLongoPrazo_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValPISLongoPrazo_mpri, 0))) - (MapaBaseImpostoRET.ValPISAdiantamentoCli_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValPISAdiantamentoCli_mpri, 0))) AS TotalPISDiferido,")
                    stConsulta.AppendLine("   SUM((MapaBaseImpostoRET.ValCOFINSCurtoPrazo_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValCOFINSCurtoPrazo_mpri, 0) + (MapaBaseImpostoRET.ValCOFINSLongoPrazo_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValCOFINSLongoPrazo_mpri, 0))) - (MapaBaseImpostoRET.ValCOFINSAdiantamentoCli_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValCOFINSAdiantamentoCli_mpri, 0))) AS TotalCOFINSDiferido,")
                    stConsulta.AppendLine("   SUM((MapaBaseImpostoRET.ValCSLLCurtoPrazo_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValCSLLCurtoPrazo_mpri, 0) + (MapaBaseImpostoRET.ValCSLLLongoPrazo_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValCSLLLongoPrazo_mpri, 0))) - (MapaBaseImpostoRET.ValCSLLAdiantamentoCli_mbir - ISNULL(MapaResolucaoImpostoMesAnt.ValCSLLAdiantamentoCli_mpri, 0))) AS TotalCSLLDiferido,")

                    ' The additional IRPJ columns are read as stored in the temp table, not
                    ' summed, which is why they also appear in the GROUP BY below.
                    stConsulta.AppendLine("   MapaBaseImpostoRET.ValAdicIRPJCurtoPrazo_mpri, MapaBaseImpostoRET.ValAdicIRPJLongoPrazo_mpri")

                ElseIf consultaDadosProcessados Then

                    ' Processed-data mode: the same per-sale columns as mesRET, but without
                    ' aggregation. Each row of tabTempMapaResolucao is compared with its stored
                    ' values from the previous month.
                    stConsulta.AppendLine("SELECT CodPes_mpr, Nome_pes, Empresa_mpr, Obra_mpr, NumVend_mpr, ProdUnid_mpr, NumPerUnid_mpr, Identificador_unid, VendaRet_mpr, ")

                    stConsulta.AppendLine("   MapaResolucao.ValIRPJCurtoPrazo_mpri, MapaResolucao.ValIRPJLongoPrazo_mpri, MapaResolucao.ValIRPJAdiantamentoCli_mpri, ")
                    stConsulta.AppendLine("   (MapaResolucao.ValIRPJCurtoPrazo_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValIRPJCurtoPrazo_mpri, 0)) AS ValIRPJDiferidoCurtoPrazo_mpri, ")
                    stConsulta.AppendLine("   (MapaResolucao.ValIRPJLongoPrazo_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValIRPJLongoPrazo_mpri, 0)) AS ValIRPJDiferidoLongoPrazo_mpri, ")
                    stConsulta.AppendLine("   (MapaResolucao.ValIRPJAdiantamentoCli_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValIRPJAdiantamentoCli_mpri, 0)) AS ValIRPJDiferidoAdiantamentoCli_mpri, ")

                    stConsulta.AppendLine("   MapaResolucao.ValPISCurtoPrazo_mpri, MapaResolucao.ValPISLongoPrazo_mpri, MapaResolucao.ValPISAdiantamentoCli_mpri, ")
                    stConsulta.AppendLine("   (MapaResolucao.ValPISCurtoPrazo_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValPISCurtoPrazo_mpri, 0)) AS ValPISDiferidoCurtoPrazo_mpri, ")
                    stConsulta.AppendLine("   (MapaResolucao.ValPISLongoPrazo_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValPISLongoPrazo_mpri, 0)) AS ValPISDiferidoLongoPrazo_mpri, ")
                    stConsulta.AppendLine("   (MapaResolucao.ValPISAdiantamentoCli_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValPISAdiantamentoCli_mpri, 0)) AS ValPISDiferidoAdiantamentoCli_mpri, ")

                    stConsulta.AppendLine("   MapaResolucao.ValCOFINSCurtoPrazo_mpri, MapaResolucao.ValCOFINSLongoPrazo_mpri, MapaResolucao.ValCOFINSAdiantamentoCli_mpri, ")
                    stConsulta.AppendLine("   (MapaResolucao.ValCOFINSCurtoPrazo_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValCOFINSCurtoPrazo_mpri, 0)) AS ValCOFINSDiferidoCurtoPrazo_mpri, ")
                    stConsulta.AppendLine("   (MapaResolucao.ValCOFINSLongoPrazo_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValCOFINSLongoPrazo_mpri, 0)) AS ValCOFINSDiferidoLongoPrazo_mpri, ")
                    stConsulta.AppendLine("   (MapaResolucao.ValCOFINSAdiantamentoCli_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValCOFINSAdiantamentoCli_mpri, 0)) AS ValCOFINSDiferidoAdiantamentoCli_mpri, ")

                    stConsulta.AppendLine("   MapaResolucao.ValCSLLCurtoPrazo_mpri, MapaResolucao.ValCSLLLongoPrazo_mpri, MapaResolucao.ValCSLLAdiantamentoCli_mpri, ")
                    stConsulta.AppendLine("   (MapaResolucao.ValCSLLCurtoPrazo_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValCSLLCurtoPrazo_mpri, 0)) AS ValCSLLDiferidoCurtoPrazo_mpri, ")
                    stConsulta.AppendLine("   (MapaResolucao.ValCSLLLongoPrazo_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValCSLLLongoPrazo_mpri, 0)) AS ValCSLLDiferidoLongoPrazo_mpri, ")
                    stConsulta.AppendLine("   (MapaResolucao.ValCSLLAdiantamentoCli_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValCSLLAdiantamentoCli_mpri, 0)) AS ValCSLLDiferidoAdiantamentoCli_mpri, ")

                    stConsulta.AppendLine("   (MapaResolucao.ValIRPJCurtoPrazo_mpri + MapaResolucao.ValIRPJLongoPrazo_mpri - MapaResolucao.ValIRPJAdiantamentoCli_mpri) AS TotalIRPJNormal,")
                    stConsulta.AppendLine("   (MapaResolucao.ValPISCurtoPrazo_mpri + MapaResolucao.ValPISLongoPrazo_mpri - MapaResolucao.ValPISAdiantamentoCli_mpri) AS TotalPISNormal,")
                    stConsulta.AppendLine("   (MapaResolucao.ValCOFINSCurtoPrazo_mpri + MapaResolucao.ValCOFINSLongoPrazo_mpri - MapaResolucao.ValCOFINSAdiantamentoCli_mpri) AS TotalCOFINSNormal,")
                    stConsulta.AppendLine("   (MapaResolucao.ValCSLLCurtoPrazo_mpri + MapaResolucao.ValCSLLLongoPrazo_mpri - MapaResolucao.ValCSLLAdiantamentoCli_mpri) AS TotalCSLLNormal,")

                    stConsulta.AppendLine("   ((MapaResolucao.ValIRPJCurtoPrazo_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValIRPJCurtoPrazo_mpri, 0) + (MapaResolucao.ValIRPJLongoPrazo_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValIRPJLongoPrazo_mpri, 0))) - (MapaResolucao.ValIRPJAdiantamentoCli_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValIRPJAdiantamentoCli_mpri, 0))) AS TotalIRPJDiferido,")
                    stConsulta.AppendLine("   ((MapaResolucao.ValPISCurtoPrazo_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValPISCurtoPrazo_mpri, 0) + (MapaResolucao.ValPISLongoPrazo_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValPISLongoPrazo_mpri, 0))) - (MapaResolucao.ValPISAdiantamentoCli_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValPISAdiantamentoCli_mpri, 0))) AS TotalPISDiferido,")
                    stConsulta.AppendLine("   ((MapaResolucao.ValCOFINSCurtoPrazo_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValCOFINSCurtoPrazo_mpri, 0) + (MapaResolucao.ValCOFINSLongoPrazo_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValCOFINSLongoPrazo_mpri, 0))) - (MapaResolucao.ValCOFINSAdiantamentoCli_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValCOFINSAdiantamentoCli_mpri, 0))) AS TotalCOFINSDiferido,")
                    stConsulta.AppendLine("   ((MapaResolucao.ValCSLLCurtoPrazo_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValCSLLCurtoPrazo_mpri, 0) + (MapaResolucao.ValCSLLLongoPrazo_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValCSLLLongoPrazo_mpri, 0))) - (MapaResolucao.ValCSLLAdiantamentoCli_mpri - ISNULL(MapaResolucaoImpostoMesAnt.ValCSLLAdiantamentoCli_mpri, 0))) AS TotalCSLLDiferido,")
                    stConsulta.AppendLine("   MapaResolucao.ValAdicIRPJCurtoPrazo_mpri, MapaResolucao.ValAdicIRPJLongoPrazo_mpri")

                Else

                    ' Persisted mode: every value, deferred parts included, is read as stored in
                    ' MapaResolucaoImposto, and only the totals are computed here with the same
                    ' short + long − advance rule. RET_mpr is cast to TINYINT to form
                    ' VendaRet_mpr.
                    stConsulta.AppendLine("SELECT CodPes_mpr, Nome_pes, Empresa_mpr, Obra_mpr, NumVend_mpr, ProdUnid_mpr, NumPerUnid_mpr, Identificador_unid, CAST(RET_mpr AS TINYINT) AS VendaRet_mpr,")
                    stConsulta.AppendLine("   ValIRPJCurtoPrazo_mpri, ValIRPJLongoPrazo_mpri, ValIRPJAdiantamentoCli_mpri, ValIRPJDiferidoCurtoPrazo_mpri, ValIRPJDiferidoLongoPrazo_mpri, ")
                    stConsulta.AppendLine("   ValIRPJDiferidoAdiantamentoCli_mpri, ValPISCurtoPrazo_mpri, ValPISLongoPrazo_mpri, ValPISAdiantamentoCli_mpri, ValPISDiferidoCurtoPrazo_mpri, ")
                    stConsulta.AppendLine("   ValPISDiferidoLongoPrazo_mpri, ValPISDiferidoAdiantamentoCli_mpri, ValCOFINSCurtoPrazo_mpri, ValCOFINSLongoPrazo_mpri, ValCOFINSAdiantamentoCli_mpri, ")
                    stConsulta.AppendLine("   ValCOFINSDiferidoCurtoPrazo_mpri, ValCOFINSDiferidoLongoPrazo_mpri, ValCOFINSDiferidoAdiantamentoCli_mpri, ValCSLLCurtoPrazo_mpri, ")
                    stConsulta.AppendLine("   ValCSLLLongoPrazo_mpri, ValCSLLAdiantamentoCli_mpri, ValCSLLDiferidoCurtoPrazo_mpri, ValCSLLDiferidoLongoPrazo_mpri, ")
                    stConsulta.AppendLine("   ValCSLLDiferidoAdiantamentoCli_mpri, (ValIRPJCurtoPrazo_mpri + ValIRPJLongoPrazo_mpri - ValIRPJAdiantamentoCli_mpri) AS TotalIRPJNormal,")
                    stConsulta.AppendLine("   (ValPISCurtoPrazo_mpri + ValPISLongoPrazo_mpri - ValPISAdiantamentoCli_mpri) AS TotalPISNormal,")
                    stConsulta.AppendLine("   (ValCOFINSCurtoPrazo_mpri + ValCOFINSLongoPrazo_mpri - ValCOFINSAdiantamentoCli_mpri) AS TotalCOFINSNormal,")
                    stConsulta.AppendLine("   (ValCSLLCurtoPrazo_mpri + ValCSLLLongoPrazo_mpri - ValCSLLAdiantamentoCli_mpri) AS TotalCSLLNormal,")
                    stConsulta.AppendLine("   (ValIRPJDiferidoCurtoPrazo_mpri + ValIRPJDiferidoLongoPrazo_mpri - ValIRPJDiferidoAdiantamentoCli_mpri) AS TotalIRPJDiferido,")
                    stConsulta.AppendLine("   (ValPISDiferidoCurtoPrazo_mpri + ValPISDiferidoLongoPrazo_mpri - ValPISDiferidoAdiantamentoCli_mpri) AS TotalPISDiferido,")
                    stConsulta.AppendLine("   (ValCOFINSDiferidoCurtoPrazo_mpri + ValCOFINSDiferidoLongoPrazo_mpri - ValCOFINSDiferidoAdiantamentoCli_mpri) AS TotalCOFINSDiferido,")
                    stConsulta.AppendLine("   (ValCSLLDiferidoCurtoPrazo_mpri + ValCSLLDiferidoLongoPrazo_mpri - ValCSLLDiferidoAdiantamentoCli_mpri) AS TotalCSLLDiferido,")
                    stConsulta.AppendLine("   ValAdicIRPJCurtoPrazo_mpri, ValAdicIRPJLongoPrazo_mpri")

                End If

                ' The FROM chain tests the flags in the same order as the SELECT chain above, so
                ' each SELECT list meets the source it was written for. Changing the order in one
                ' chain without the other would pair lists with the wrong sources.
                If processandoMapa And consultaDadosProcessados = False Then

                    ' In processing mode the caller names the temp table, and it is read directly
                    ' under the alias MapaResolucao that the column expressions above expect.
                    stConsulta.AppendLine("FROM " & tabTempMapaResolucao & " AS MapaResolucao")

                ElseIf mesRET Then

                    ' Derived table that adds VendaMesAnterior to each RET row: the sale number to
                    ' compare with last month. It is the row's own NumVend_mpr unless that sale
                    ' appears as VendaUltimaCessao in tabelaTemporariaVendaCessaoDireitoMapaImob.
                    ' In that case it is the VendaCessao that had a stored row last month.
                    stConsulta.AppendLine("FROM (")
                    stConsulta.AppendLine("   SELECT ISNULL(VendaMesAnterior, NumVend_mpr) AS VendaMesAnterior, MapaBaseImpostoRET.* ")
                    stConsulta.AppendLine("   FROM " & tabelaTemporariaRet & " AS MapaBaseImpostoRET")
                    stConsulta.AppendLine("   LEFT JOIN (")
                    ' VendaMesAnterior and VendaNaoEncontrada are the same expression: the earlier
                    ' sale number when last month's MapaResolucaoImposto has it, and 0 otherwise.
                    ' The ON clause tests the second copy for > 0, so only matches that were
                    ' actually found replace the sale number.
                    stConsulta.AppendLine("      SELECT DISTINCT EmpresaCessao, ObraCessao, ISNULL(MapaResolucaoImpostoMesAnt.NumVend_mpri, 0) AS VendaMesAnterior, ISNULL(MapaResolucaoImpostoMesAnt.NumVend_mpri, 0) AS VendaNaoEncontrada, VendaUltimaCessao")
                    stConsulta.AppendLine("      FROM (")
                    ' For each VendaCessao of a company and obra, only the highest
                    ' VendaUltimaCessao is kept, so each earlier sale points to a single later
                    ' sale.
                    stConsulta.AppendLine("         SELECT EmpresaCessao, ObraCessao, VendaCessao, MAX(VendaUltimaCessao) As VendaUltimaCessao")
                    stConsulta.AppendLine("         FROM " & tabelaTemporariaVendaCessaoDireitoMapaImob)
                    stConsulta.AppendLine("         GROUP BY EmpresaCessao, ObraCessao, VendaCessao")
                    stConsulta.AppendLine("       ) VendasCessao")
                    stConsulta.AppendLine("       LEFT JOIN MapaResolucaoImposto AS MapaResolucaoImpostoMesAnt")
                    stConsulta.AppendLine("         ON MapaResolucaoImpostoMesAnt.Empresa_mpri = VendasCessao.EmpresaCessao")
                    stConsulta.AppendLine("         AND MapaResolucaoImpostoMesAnt.Obra_mpri  = VendasCessao.ObraCessao")
                    stConsulta.AppendLine("         AND MapaResolucaoImpostoMesAnt.NumVend_mpri = VendasCessao.VendaCessao")
                    stConsulta.AppendLine("         AND MapaResolucaoImpostoMesAnt.NumMpprj_mpri = " & numProjeto)
                    ' Last month's rows are matched by equality with dtSaldo minus one month. They
                    ' are found only when both months are stored on corresponding days.
                    stConsulta.AppendLine("         AND MapaResolucaoImpostoMesAnt.DataSaldo_mpri = " & FormatarDataBD(DateAdd("m", -1, dtSaldo), False))
                    stConsulta.AppendLine("   ) VendaMesAnterior")
                    stConsulta.AppendLine("      ON MapaBaseImpostoRET.Empresa_mpr = VendaMesAnterior.EmpresaCessao")
                    stConsulta.AppendLine("      AND MapaBaseImpostoRET.Obra_mpr  = VendaMesAnterior.ObraCessao")
                    stConsulta.AppendLine("      AND MapaBaseImpostoRET.NumVend_mpr = VendaMesAnterior.VendaUltimaCessao")
                    ' When nothing matches, the LEFT JOIN leaves VendaMesAnterior null, and the
                    ' ISNULL above falls back to the sale's own number.
                    stConsulta.AppendLine("      AND VendaMesAnterior.VendaNaoEncontrada > 0")

                    ' The derived table takes the name MapaBaseImpostoRET, so the SELECT list and
                    ' the joins below refer to it as if it were the temp table itself, now with
                    ' the extra VendaMesAnterior column.
                    stConsulta.AppendLine(") MapaBaseImpostoRET")

                    ' UnidadePer and Pessoas supply Identificador_unid and Nome_pes. Because these
                    ' are INNER joins, RET rows whose unit or person is missing are dropped.
                    stConsulta.AppendLine("INNER JOIN UnidadePer")
                    stConsulta.AppendLine("   ON MapaBaseImpostoRET.Empresa_mpr = UnidadePer.Empresa_unid")
                    stConsulta.AppendLine("   AND MapaBaseImpostoRET.ProdUnid_mpr  = UnidadePer.Prod_unid")
                    stConsulta.AppendLine("   AND MapaBaseImpostoRET.NumPerUnid_mpr = UnidadePer.NumPer_unid")

                    stConsulta.AppendLine("INNER JOIN Pessoas")
                    stConsulta.AppendLine("   ON MapaBaseImpostoRET.CodPes_mpr = Pessoas.cod_pes")

                    ' Last month's stored taxes are matched on company, unit, obra and the
                    ' VendaMesAnterior chosen above, restricted to numProjeto and the prior month.
                    stConsulta.AppendLine("LEFT JOIN MapaResolucaoImposto AS MapaResolucaoImpostoMesAnt")
                    stConsulta.AppendLine("   ON MapaResolucaoImpostoMesAnt.Empresa_mpri = MapaBaseImpostoRET.Empresa_mpr")
                    stConsulta.AppendLine("   AND MapaResolucaoImpostoMesAnt.ProdUnid_mpri = MapaBaseImpostoRET.ProdUnid_mpr")
                    stConsulta.AppendLine("   AND MapaResolucaoImpostoMesAnt.NumPerUnid_mpri = MapaBaseImpostoRET.NumPerUnid_mpr")
                    stConsulta.AppendLine("   AND MapaResolucaoImpostoMesAnt.Obra_mpri = MapaBaseImpostoRET.Obra_mpr")
                    stConsulta.AppendLine("   AND MapaResolucaoImpostoMesAnt.NumVend_mpri = MapaBaseImpostoRET.VendaMesAnterior")
                    stConsulta.AppendLine("   AND MapaResolucaoImpostoMesAnt.NumMpprj_mpri = " & numProjeto)
                    stConsulta.AppendLine("   AND MapaResolucaoImpostoMesAnt.DataSaldo_mpri = " & FormatarDataBD(DateAdd("m", -1, dtSaldo), False))

                    stConsulta.AppendLine("LEFT JOIN TabRet")
                    stConsulta.AppendLine("   ON TabRet.Num_ret = MapaBaseImpostoRET.NumRet_mbir")

                    ' Groups rows per person, sale and unit. NumRet_mbir is in the grouping
                    ' because the VendaRet_mpr CASE reads it, so a sale with rows under two RET
                    ' numbers yields two rows. The additional IRPJ columns are grouped because
                    ' they are selected without SUM.
                    stConsulta.AppendLine("GROUP BY CodPes_mpr, Nome_pes, Empresa_mpr, Obra_mpr, NumVend_mpr, ProdUnid_mpr, NumPerUnid_mpr, Identificador_unid, NumRet_mbir, MapaBaseImpostoRET.ValAdicIRPJCurtoPrazo_mpri, MapaBaseImpostoRET.ValAdicIRPJLongoPrazo_mpri")

                ElseIf consultaDadosProcessados Then

                    ' Applies the same previous-month matching as the mesRET mode to the rows of
                    ' tabTempMapaResolucao. The derived table again keeps the name MapaResolucao,
                    ' so the SELECT list and the UnidadePer and Pessoas joins below work
                    ' unchanged.
                    stConsulta.AppendLine("FROM (")
                    stConsulta.AppendLine("   SELECT ISNULL(VendaMesAnterior, NumVend_mpr) AS VendaMesAnterior, MapaResolucao.* ")
                    stConsulta.AppendLine("   FROM " & tabTempMapaResolucao & " AS MapaResolucao")
                    stConsulta.AppendLine("   LEFT JOIN (")
                    stConsulta.AppendLine("      SELECT DISTINCT EmpresaCessao, ObraCessao, ISNULL(MapaResolucaoImpostoMesAnt.NumVend_mpri, 0) AS VendaMesAnterior, ISNULL(MapaResolucaoImpostoMesAnt.NumVend_mpri, 0) AS VendaNaoEncontrada, VendaUltimaCessao")
                    stConsulta.AppendLine("      FROM (")
                    stConsulta.AppendLine("         SELECT EmpresaCessao, ObraCessao, VendaCessao, MAX(VendaUltimaCessao) As VendaUltimaCessao")
                    stConsulta.AppendLine("         FROM " & tabelaTemporariaVendaCessaoDireitoMapaImob)
                    stConsulta.AppendLine("         GROUP BY EmpresaCessao, ObraCessao, VendaCessao")
                    stConsulta.AppendLine("       ) VendasCessao")
                    stConsulta.AppendLine("       LEFT JOIN MapaResolucaoImposto AS MapaResolucaoImpostoMesAnt")
                    stConsulta.AppendLine("         ON MapaResolucaoImpostoMesAnt.Empresa_mpri = VendasCessao.EmpresaCessao")
                    stConsulta.AppendLine("         AND MapaResolucaoImpostoMesAnt.Obra_mpri  = VendasCessao.ObraCessao")
                    stConsulta.AppendLine("         AND MapaResolucaoImpostoMesAnt.NumVend_mpri = VendasCessao.VendaCessao")
                    stConsulta.AppendLine("         AND MapaResolucaoImpostoMesAnt.NumMpprj_mpri = " & numProjeto)
                    stConsulta.AppendLine("         AND MapaResolucaoImpostoMesAnt.DataSaldo_mpri = " & FormatarDataBD(DateAdd("m", -1, dtSaldo), False))
                    stConsulta.AppendLine("   ) VendaMesAnterior")
                    stConsulta.AppendLine("      ON MapaResolucao.Empresa_mpr = VendaMesAnterior.EmpresaCessao")
                    stConsulta.AppendLine("      AND MapaResolucao.Obra_mpr  = VendaMesAnterior.ObraCessao")
                    stConsulta.AppendLine("      AND MapaResolucao.NumVend_mpr = VendaMesAnterior.VendaUltimaCessao")
                    stConsulta.AppendLine("      AND VendaMesAnterior.VendaNaoEncontrada > 0")
                    stConsulta.AppendLine(") MapaResolucao")

                    stConsulta.AppendLine("LEFT JOIN MapaResolucaoImposto AS MapaResolucaoImpostoMesAnt")
                    stConsulta.AppendLine("   ON MapaResolucaoImpostoMesAnt.Empresa_mpri = MapaResolucao.Empresa_mpr")
                    stConsulta.AppendLine("   AND MapaResolucaoImpostoMesAnt.ProdUnid_mpri = MapaResolucao.ProdUnid_mpr")
                    stConsulta.AppendLine("   AND MapaResolucaoImpostoMesAnt.NumPerUnid_mpri = MapaResolucao.NumPerUnid_mpr")
                    stConsulta.AppendLine("   AND MapaResolucaoImpostoMesAnt.Obra_mpri = MapaResolucao.Obra_mpr")
                    stConsulta.AppendLine("   AND MapaResolucaoImpostoMesAnt.NumVend_mpri = MapaResolucao.VendaMesAnterior")
                    stConsulta.AppendLine("   AND MapaResolucaoImpostoMesAnt.NumMpprj_mpri = " & numProjeto)
                    stConsulta.AppendLine("   AND MapaResolucaoImpostoMesAnt.DataSaldo_mpri = " & FormatarDataBD(DateAdd("m", -1, dtSaldo), False))

                Else
                    ' Persisted mode joins each MapaResolucao row with its MapaResolucaoImposto
                    ' row on project, saldo date, company, unit, obra and sale. Rows without a
                    ' matching tax row are left out.
                    stConsulta.AppendLine("FROM MapaResolucao")

                    stConsulta.AppendLine("INNER JOIN MapaResolucaoImposto")
                    stConsulta.AppendLine("   ON MapaResolucaoImposto.NumMpprj_mpri = MapaResolucao.NumMpprj_mpr")
                    stConsulta.AppendLine("   AND MapaResolucaoImposto.DataSaldo_mpri = MapaResolucao.DataSaldo_mpr")
                    stConsulta.AppendLine("   AND MapaResolucaoImposto.Empresa_mpri = MapaResolucao.Empresa_mpr")
                    stConsulta.AppendLine("   AND MapaResolucaoImposto.ProdUnid_mpri = MapaResolucao.ProdUnid_mpr")
                    stConsulta.AppendLine("   AND MapaResolucaoImposto.NumPerUnid_mpri = MapaResolucao.NumPerUnid_mpr")
                    stConsulta.AppendLine("   AND MapaResolucaoImposto.Obra_mpri = MapaResolucao.Obra_mpr")
                    stConsulta.AppendLine("   AND MapaResolucaoImposto.NumVend_mpri = MapaResolucao.NumVend_mpr")
                End If

                ' These joins use the MapaResolucao alias, which the processed-data and persisted
                ' FROM clauses define. The mesRET FROM names its source MapaBaseImpostoRET and
                ' joins UnidadePer and Pessoas itself, while processing mode reads only the temp
                ' table.
                If processandoMapa = False Then
                    stConsulta.AppendLine("INNER JOIN UnidadePer")
                    stConsulta.AppendLine("   ON MapaResolucao.Empresa_mpr = UnidadePer.Empresa_unid")
                    stConsulta.AppendLine("   AND MapaResolucao.ProdUnid_mpr  = UnidadePer.Prod_unid")
                    stConsulta.AppendLine("   AND MapaResolucao.NumPerUnid_mpr = UnidadePer.NumPer_unid")

                    stConsulta.AppendLine("INNER JOIN Pessoas")
                    stConsulta.AppendLine("   ON MapaResolucao.CodPes_mpr = Pessoas.cod_pes")
                End If

                ' Only the persisted mode filters by project and saldo date here. The other modes
                ' read whatever the temp tables hold, and use numProjeto and the prior month only
                ' inside their previous-month joins.
                If (processandoMapa = False And consultaDadosProcessados = False) And mesRET = False Then
                    stConsulta.AppendLine("WHERE  MapaResolucao.NumMpprj_mpr = " & numProjeto)
                    stConsulta.AppendLine("   AND MapaResolucao.DataSaldo_mpr = " & FormatarDataBD(dtSaldo, False))
                End If

                MontaConsultaMapaImpostosSegregados = stConsulta.ToString()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the column definitions for the temp table that holds per-sale tax values, without
    ''' CREATE TABLE or the surrounding parentheses, which the caller adds. Its 33 columns follow
    ''' the order of the processing-mode SELECT in MontaConsultaMapaImpostosSegregados, from company
    ''' through the two additional IRPJ columns, so the two line up by position.
    ''' </summary>
    Public Function CriarTabelaTempMapaResolucaoImposto() As String

        Dim stConsulta As New System.Text.StringBuilder

        Try
            stConsulta.AppendLine("    Empresa_mpr SmallInt NOT NULL,")
            ' COLLATE database_default gives the temp table's text column the current database's
            ' collation instead of tempdb's. Comparisons with Obra columns of permanent tables
            ' then avoid collation conflicts.
            stConsulta.AppendLine("    Obra_mpr VarChar(5) COLLATE database_default NOT NULL,")
            stConsulta.AppendLine("    NumVend_mpr Int NOT NULL,")
            stConsulta.AppendLine("    CodPes_mpr Int NOT NULL,")
            stConsulta.AppendLine("    ProdUnid_mpr Int NOT NULL,")
            stConsulta.AppendLine("    NumPerUnid_mpr Int NOT NULL,")
            stConsulta.AppendLine("    VendaRet_mpr SmallInt NULL,")
            stConsulta.AppendLine("    ValIRPJCurtoPrazo_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValIRPJLongoPrazo_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValIRPJAdiantamentoCli_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValIRPJDiferidoCurtoPrazo_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValIRPJDiferidoLongoPrazo_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValIRPJDiferidoAdiantamentoCli_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValPISCurtoPrazo_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValPISLongoPrazo_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValPISAdiantamentoCli_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValPISDiferidoCurtoPrazo_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValPISDiferidoLongoPrazo_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValPISDiferidoAdiantamentoCli_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCOFINSCurtoPrazo_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCOFINSLongoPrazo_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCOFINSAdiantamentoCli_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCOFINSDiferidoCurtoPrazo_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCOFINSDiferidoLongoPrazo_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCOFINSDiferidoAdiantamentoCli_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCSLLCurtoPrazo_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCSLLLongoPrazo_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCSLLAdiantamentoCli_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCSLLDiferidoCurtoPrazo_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCSLLDiferidoLongoPrazo_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCSLLDiferidoAdiantamentoCli_mpri Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValAdicIRPJCurtoPrazo_mpri Numeric(18, 2) NOT NULL,")
            ' The last definition has no trailing comma because it closes the list.
            stConsulta.AppendLine("    ValAdicIRPJLongoPrazo_mpri Numeric(18, 2) NOT NULL")

            CriarTabelaTempMapaResolucaoImposto = stConsulta.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the column definitions for the per-sale RET tax temp table, again without CREATE
    ''' TABLE or parentheses. Its 38 columns follow the order of the processing-mode SELECT in
    ''' MontaConsultaMapaImpostosRet: sale keys, CNPJRET_ofr, NumRet_mbir, the four RET percentages,
    ''' 24 tax values, and the two additional IRPJ columns, which keep the _mpri suffix used by the
    ''' other queries.
    ''' </summary>
    Public Function CriarTabelaTempMapaBaseImpostoRET() As String
        Dim stConsulta As New System.Text.StringBuilder

        Try
            stConsulta.AppendLine("    Empresa_mpr SmallInt NOT NULL,")
            stConsulta.AppendLine("    Obra_mpr VarChar(5) COLLATE database_default NOT NULL,")
            stConsulta.AppendLine("    NumVend_mpr Int NOT NULL,")
            stConsulta.AppendLine("    CodPes_mpr Int NOT NULL,")
            stConsulta.AppendLine("    ProdUnid_mpr Int NOT NULL,")
            stConsulta.AppendLine("    NumPerUnid_mpr Int NOT NULL,")
            stConsulta.AppendLine("    CNPJRET_ofr Varchar(14) NULL,")
            stConsulta.AppendLine("    NumRet_mbir Tinyint NULL,")
            ' Numeric(18,15) leaves three digits before the decimal point. The percentages written
            ' here are whole-number percentages such as 15, not fractions such as 0.15.
            stConsulta.AppendLine("    PorcRETAliqIRPJ_mbir Numeric(18,15) NULL,")
            stConsulta.AppendLine("    PorcRETAliqPIS_mbir Numeric(18,15) NULL,")
            stConsulta.AppendLine("    PorcRETAliqCOFINS_mbir Numeric(18,15) NULL,")
            stConsulta.AppendLine("    PorcRETAliqCSLL_mbir Numeric(18,15) NULL,")
            stConsulta.AppendLine("    ValIRPJCurtoPrazo_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValIRPJLongoPrazo_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValIRPJAdiantamentoCli_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValIRPJDiferidoCurtoPrazo_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValIRPJDiferidoLongoPrazo_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValIRPJDiferidoAdiantamentoCli_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValPISCurtoPrazo_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValPISLongoPrazo_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValPISAdiantamentoCli_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValPISDiferidoCurtoPrazo_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValPISDiferidoLongoPrazo_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValPISDiferidoAdiantamentoCli_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCOFINSCurtoPrazo_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCOFINSLongoPrazo_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCOFINSAdiantamentoCli_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCOFINSDiferidoCurtoPrazo_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCOFINSDiferidoLongoPrazo_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCOFINSDiferidoAdiantamentoCli_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCSLLCurtoPrazo_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCSLLLongoPrazo_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCSLLAdiantamentoCli_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCSLLDiferidoCurtoPrazo_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCSLLDiferidoLongoPrazo_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValCSLLDiferidoAdiantamentoCli_mbir Numeric(18, 2) NOT NULL,")
            stConsulta.AppendLine("    ValAdicIRPJCurtoPrazo_mpri Numeric(18,2) NOT NULL,")
            stConsulta.AppendLine("    ValAdicIRPJLongoPrazo_mpri Numeric(18,2) NOT NULL")

            CriarTabelaTempMapaBaseImpostoRET = stConsulta.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Returns the SQL for the RET tax view: per company, unit and sale in processing mode, and per
    ''' RET number otherwise. The flags are tested in this order: limpaGrid, processandoMapa without
    ''' consultaDadosProcessados, consultaDadosProcessados, and finally the stored
    ''' MapaBaseImpostoRET rows for numProjeto and dtSaldo. The parameter order differs from
    ''' MontaConsultaMapaImpostosSegregados: the CSLL rate comes before the CSLL base, and there is
    ''' no IRPJ base. Calls must therefore be written against this signature.
    ''' </summary>
    Public Function MontaConsultaMapaImpostosRet(numProjeto As Integer, dtSaldo As Date, limpaGrid As Boolean, Optional adicionalIrpj As Double = 0, Optional somaSaldoFinalCliente As Double = 0, Optional percentualAliquotaIrpj As Double = 0, Optional percentualAliquotaPis As Double = 0, Optional percentualAliquotaCofins As Double = 0, Optional percentualAliquotaCsll As Double = 0, Optional percentualBaseCsll As Double = 0, Optional processandoMapa As Boolean = False, Optional tabTempMapaResolucao As String = "", Optional consultaDadosProcessados As Boolean = False, Optional tabelaTemporariaRet As String = "") As String

        Dim stConsulta As New System.Text.StringBuilder

        Try

            If limpaGrid Then
                MontaConsultaMapaImpostosRet = "SELECT 1 Codigo_emp FROM Empresas WHERE 1 = 0"
            Else

                ' Processing mode: each sale is taxed with the project rates passed in when
                ' Ret_ven is 0 or null. Otherwise it is taxed with the RET rates in force at
                ' dtSaldo for its company, obra and RET number. Deferred columns are 0 in this
                ' mode.
                If processandoMapa And consultaDadosProcessados = False Then

                    stConsulta.AppendLine("SELECT Empresa_prc, Obra_itv, NumVend_itv, Cliente_Prc, Produto_itv, CodPerson_itv, CNPJRET_ofr, ")
                    ' Each PorcRET column shows the RET rate when one was found and the project
                    ' rate passed in otherwise, so rows of non-RET sales also carry a percentage.
                    stConsulta.AppendLine("    NumRet_ven, ISNULL(AliquotaIRPJ_reta, " & Str(percentualAliquotaIrpj) & ") AS PorcRETAliqIRPJ_mbir, ISNULL(AliquotaPIS_reta, " & Str(percentualAliquotaPis) & ") AS PorcRETAliqPIS_mbir, ISNULL(AliquotaCofins_reta, " & Str(percentualAliquotaCofins) & ") AS PorcRETAliqCOFINS_mbir, ISNULL(AliquotaCSLL_reta, " & Str(percentualAliquotaCsll) & ") AS PorcRETAliqCSLL_mbir, ")

                    ' For a non-RET sale, short-term IRPJ is the additional IRPJ share plus
                    ' rate/100 times the balance, with no base percentage. With adicional 1000,
                    ' sum 100000, balance 20000 and rate 15, that is 200 + 3000 = 3200. A RET sale
                    ' gets only its RET IRPJ rate applied to the balance, or 0 if no rate was
                    ' found. SaldoFinCliente 0 gives 0 in either case.
                    stConsulta.AppendLine("   (CASE WHEN MapaResolucao.SaldoFinCliente = 0 THEN 0 ")
                    stConsulta.AppendLine("      ELSE CASE WHEN ISNULL(Ret_ven, 0) = 0 ")
                    stConsulta.AppendLine("               THEN ROUND((" & Str(adicionalIrpj) & " * MapaResolucao.ValFimClienteCurto_mpr / " & Str(somaSaldoFinalCliente) & ")")
                    stConsulta.AppendLine("                   + (" & Str(percentualAliquotaIrpj) & " / 100 * MapaResolucao.ValFimClienteCurto_mpr),2) ")
                    stConsulta.AppendLine("               ELSE ROUND(ISNULL(AliquotaIRPJ_reta, 0) / 100 * MapaResolucao.ValFimClienteCurto_mpr,2) ")
                    stConsulta.AppendLine("           END ")
                    stConsulta.AppendLine("   END ) AS ValIRPJCurtoPrazo_mbir, ")

                    stConsulta.AppendLine("   (CASE WHEN MapaResolucao.SaldoFinCliente = 0 THEN 0 ")
                    stConsulta.AppendLine("      ELSE CASE WHEN ISNULL(Ret_ven, 0) = 0 ")
                    stConsulta.AppendLine("               THEN ROUND((" & Str(adicionalIrpj) & " * MapaResolucao.ValFimClienteLongo_mpr / " & Str(somaSaldoFinalCliente) & ")")
                    stConsulta.AppendLine("                   + (" & Str(percentualAliquotaIrpj) & " / 100 * MapaResolucao.ValFimClienteLongo_mpr),2) ")
                    stConsulta.AppendLine("               ELSE ROUND(ISNULL(AliquotaIRPJ_reta, 0) / 100 * MapaResolucao.ValFimClienteLongo_mpr,2) ")
                    stConsulta.AppendLine("           END ")
                    stConsulta.AppendLine("   END) AS ValIRPJLongoPrazo_mbir, ")

                    stConsulta.AppendLine("   (CASE WHEN MapaResolucao.SaldoFinAdiantCliente = 0 THEN 0 ")
                    stConsulta.AppendLine("      ELSE CASE WHEN ISNULL(Ret_ven, 0) = 0 ")
                    ' Advance IRPJ uses the project rate or the RET rate alone, never the
                    ' additional share.
                    stConsulta.AppendLine("               THEN ROUND(" & Str(percentualAliquotaIrpj) & " / 100 * MapaResolucao.SaldoFinAdiantCliente,2) ")
                    stConsulta.AppendLine("               ELSE ROUND(ISNULL(AliquotaIRPJ_reta, 0) / 100 * MapaResolucao.SaldoFinAdiantCliente,2) ")
                    stConsulta.AppendLine("           END ")
                    stConsulta.AppendLine("   END) AS ValIRPJAdiantamentoCli_mbir, ")

                    stConsulta.AppendLine("   0 AS ValIRPJDiferidoCurtoPrazo_mbir, 0 AS ValIRPJDiferidoLongoPrazo_mbir, 0 AS ValIRPJDiferidoAdiantamentoCli_mbir, ")

                    ' PIS and COFINS pick the project rate or the RET rate per sale, with no
                    ' zero-balance test. With a RET PIS rate of 0.5 and a balance of 10000, the
                    ' result is ROUND(0.5/100*10000, 2) = 50.
                    stConsulta.AppendLine("   (CASE WHEN ISNULL(Ret_ven, 0) = 0 ")
                    stConsulta.AppendLine("      THEN ROUND(" & Str(percentualAliquotaPis) & " / 100 * MapaResolucao.ValFimClienteCurto_mpr, 2) ")
                    stConsulta.AppendLine("      ELSE ROUND(ISNULL(AliquotaPIS_reta, 0) / 100 * MapaResolucao.ValFimClienteCurto_mpr, 2) ")
                    stConsulta.AppendLine("   END) AS ValPISCurtoPrazo_mbir, ")

                    stConsulta.AppendLine("   (CASE WHEN ISNULL(Ret_ven, 0) = 0 ")
                    stConsulta.AppendLine("      THEN ROUND(" & Str(percentualAliquotaPis) & " / 100 * MapaResolucao.ValFimClienteLongo_mpr,2) ")
                    stConsulta.AppendLine("      ELSE ROUND(ISNULL(AliquotaPIS_reta, 0) / 100 * MapaResolucao.ValFimClienteLongo_mpr, 2) ")
                    stConsulta.AppendLine("   END) AS ValPISLongoPrazo_mbir, ")

                    stConsulta.AppendLine("   (CASE WHEN ISNULL(Ret_ven, 0) = 0 ")
                    stConsulta.AppendLine("      THEN ROUND(" & Str(percentualAliquotaPis) & " / 100 * MapaResolucao.SaldoFinAdiantCliente,2) ")
                    stConsulta.AppendLine("      ELSE ROUND(ISNULL(AliquotaPIS_reta, 0) / 100 * MapaResolucao.SaldoFinAdiantCliente, 2) ")
                    stConsulta.AppendLine("   END) AS ValPISAdiantamentoCli_mbir, ")

                    stConsulta.AppendLine("   0 AS ValPISDiferidoCurtoPrazo_mbir, 0 AS ValPISDiferidoLongoPrazo_mbir, 0 AS ValPISDiferidoAdiantamentoCli_mbir, ")

                    stConsulta.AppendLine("   (CASE WHEN ISNULL(Ret_ven, 0) = 0 ")
                    stConsulta.AppendLine("      THEN ROUND(" & Str(percentualAliquotaCofins) & " / 100 * MapaResolucao.ValFimClienteCurto_mpr,2) ")
                    stConsulta.AppendLine("      ELSE ROUND(ISNULL(AliquotaCofins_reta, 0) / 100 * MapaResolucao.ValFimClienteCurto_mpr, 2) ")
                    stConsulta.AppendLine("   END) AS ValCOFINSCurtoPrazo_mbir, ")

                    stConsulta.AppendLine("   (CASE WHEN ISNULL(Ret_ven, 0) = 0 ")
                    stConsulta.AppendLine("      THEN ROUND(" & Str(percentualAliquotaCofins) & " / 100 * MapaResolucao.ValFimClienteLongo_mpr,2) ")
                    stConsulta.AppendLine("      ELSE ROUND(ISNULL(AliquotaCofins_reta, 0) / 100 * MapaResolucao.ValFimClienteLongo_mpr, 2) ")
                    stConsulta.AppendLine("   END) AS ValCOFINSLongoPrazo_mbir, ")

                    stConsulta.AppendLine("   (CASE WHEN ISNULL(Ret_ven, 0) = 0 ")
                    stConsulta.AppendLine("      THEN ROUND(" & Str(percentualAliquotaCofins) & " / 100 * MapaResolucao.SaldoFinAdiantCliente,2) ")
                    stConsulta.AppendLine("      ELSE ROUND(ISNULL(AliquotaCofins_reta, 0) / 100 * MapaResolucao.SaldoFinAdiantCliente, 2) ")
                    stConsulta.AppendLine("   END) AS ValCOFINSAdiantamentoCli_mbir, ")

                    stConsulta.AppendLine("   0 AS ValCOFINSDiferidoCurtoPrazo_mbir, 0 AS ValCOFINSDiferidoLongoPrazo_mbir, 0 AS ValCOFINSDiferidoAdiantamentoCli_mbir, ")

                    stConsulta.AppendLine("   (CASE WHEN ISNULL(Ret_ven, 0) = 0 ")
                    ' Only non-RET CSLL applies a base: base 12 is written as .12 and multiplied
                    ' by rate 9 over 100, so 0.12*9/100*20000 = 216. A RET sale applies
                    ' AliquotaCSLL_reta directly.
                    stConsulta.AppendLine("      THEN ROUND(" & Str(percentualBaseCsll / 100) & " * " & Str(percentualAliquotaCsll) & " / 100 * MapaResolucao.ValFimClienteCurto_mpr, 2) ")
                    stConsulta.AppendLine("      ELSE ROUND(ISNULL(AliquotaCSLL_reta, 0) / 100 * MapaResolucao.ValFimClienteCurto_mpr, 2) ")
                    stConsulta.AppendLine("   END) AS ValCSLLCurtoPrazo_mbir, ")

                    stConsulta.AppendLine("   (CASE WHEN ISNULL(Ret_ven, 0) = 0 ")
                    stConsulta.AppendLine("      THEN ROUND(" & Str(percentualBaseCsll / 100) & " * " & Str(percentualAliquotaCsll) & " / 100 * MapaResolucao.ValFimClienteLongo_mpr, 2) ")
                    stConsulta.AppendLine("      ELSE ROUND(ISNULL(AliquotaCSLL_reta, 0) / 100 * MapaResolucao.ValFimClienteLongo_mpr, 2) ")
                    stConsulta.AppendLine("   END) AS ValCSLLLongoPrazo_mbir, ")

                    stConsulta.AppendLine("   (CASE WHEN ISNULL(Ret_ven, 0) = 0 ")
                    stConsulta.AppendLine("      THEN ROUND(" & Str(percentualBaseCsll / 100) & " * " & Str(percentualAliquotaCsll) & " / 100 * MapaResolucao.SaldoFinAdiantCliente, 2) ")
                    stConsulta.AppendLine("      ELSE ROUND(ISNULL(AliquotaCSLL_reta, 0) / 100 * MapaResolucao.SaldoFinAdiantCliente, 2) ")
                    stConsulta.AppendLine("   END) AS ValCSLLAdiantamentoCli_mbir, ")

                    stConsulta.AppendLine("   0 AS ValCSLLDiferidoCurtoPrazo_mbir, 0 AS ValCSLLDiferidoLongoPrazo_mbir, 0 AS ValCSLLDiferidoAdiantamentoCli_mbir, ")

                    'ADICIONAL IRPJ'
                    stConsulta.AppendLine("   (CASE WHEN MapaResolucao.SaldoFinCliente = 0 THEN 0 ")
                    ' RET sales receive no additional IRPJ; other sales get the same proportional
                    ' share used in the IRPJ columns.
                    stConsulta.AppendLine("       ELSE CASE WHEN ISNULL(Ret_ven, 0) = 0 ")
                    stConsulta.AppendLine("               THEN ROUND(" & Str(adicionalIrpj) & " * MapaResolucao.ValFimClienteCurto_mpr / " & Str(somaSaldoFinalCliente) & ",2)")
                    stConsulta.AppendLine("               ELSE 0 ")
                    stConsulta.AppendLine("            END ")
                    stConsulta.AppendLine("   END) AS ValAdicIRPJCurtoPrazo_mpri, ")

                    stConsulta.AppendLine("   (CASE WHEN MapaResolucao.SaldoFinCliente = 0 THEN 0 ")
                    stConsulta.AppendLine("       ELSE CASE WHEN ISNULL(Ret_ven, 0) = 0 ")
                    stConsulta.AppendLine("               THEN ROUND(" & Str(adicionalIrpj) & " * MapaResolucao.ValFimClienteLongo_mpr / " & Str(somaSaldoFinalCliente) & ",2)")
                    stConsulta.AppendLine("               ELSE 0 ")
                    stConsulta.AppendLine("            END ")
                    stConsulta.AppendLine("   END) AS ValAdicIRPJLongoPrazo_mpri ")

                ElseIf consultaDadosProcessados Then

                    ' Processed-data mode: totals per RET number, description, CNPJ and percentage
                    ' set from tabelaTemporariaRet, with deferred values measured against last
                    ' month's stored RET rows. The totals are named IRPJTotal and so on, not the
                    ' Normal names used by the segregated query.
                    stConsulta.AppendLine("SELECT MapaBaseImpostoRET.NumRet_mbir, Descr_ret, CNPJRET_ofr, MapaBaseImpostoRET.PorcRETAliqIRPJ_mbir, MapaBaseImpostoRET.PorcRETAliqCOFINS_mbir, MapaBaseImpostoRET.PorcRETAliqPIS_mbir, MapaBaseImpostoRET.PorcRETAliqCSLL_mbir, ")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValIRPJCurtoPrazo_mbir) AS ValIRPJCurtoPrazo_mbir, SUM(MapaBaseImpostoRET.ValIRPJLongoPrazo_mbir) AS ValIRPJLongoPrazo_mbir, SUM(MapaBaseImpostoRET.ValIRPJAdiantamentoCli_mbir) AS ValIRPJAdiantamentoCli_mbir, ")
                    ' Each deferred value is current minus last month's stored value for the same
                    ' RET number, or minus 0 when there is none, so the first month defers the
                    ' full amount.
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValIRPJCurtoPrazo_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValIRPJCurtoPrazo_mbir, 0)) AS ValIRPJDiferidoCurtoPrazo_mbir, ")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValIRPJLongoPrazo_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValIRPJLongoPrazo_mbir, 0)) AS ValIRPJDiferidoLongoPrazo_mbir, ")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValIRPJAdiantamentoCli_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValIRPJAdiantamentoCli_mbir, 0)) AS ValIRPJDiferidoAdiantamentoCli_mbir, ")

                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValPISCurtoPrazo_mbir) AS ValPISCurtoPrazo_mbir, SUM(MapaBaseImpostoRET.ValPISLongoPrazo_mbir) AS ValPISLongoPrazo_mbir, SUM(MapaBaseImpostoRET.ValPISAdiantamentoCli_mbir) AS ValPISAdiantamentoCli_mbir, ")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValPISCurtoPrazo_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValPISCurtoPrazo_mbir, 0)) AS ValPISDiferidoCurtoPrazo_mbir, ")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValPISLongoPrazo_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValPISLongoPrazo_mbir, 0)) AS ValPISDiferidoLongoPrazo_mbir, ")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValPISAdiantamentoCli_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValPISAdiantamentoCli_mbir, 0)) AS ValPISDiferidoAdiantamentoCli_mbir, ")

                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValCOFINSCurtoPrazo_mbir) AS ValCOFINSCurtoPrazo_mbir, SUM(MapaBaseImpostoRET.ValCOFINSLongoPrazo_mbir) AS ValCOFINSLongoPrazo_mbir, SUM(MapaBaseImpostoRET.ValCOFINSAdiantamentoCli_mbir) AS ValCOFINSAdiantamentoCli_mbir, ")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValCOFINSCurtoPrazo_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValCOFINSCurtoPrazo_mbir, 0)) AS ValCOFINSDiferidoCurtoPrazo_mbir, ")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValCOFINSLongoPrazo_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValCOFINSLongoPrazo_mbir, 0)) AS ValCOFINSDiferidoLongoPrazo_mbir, ")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValCOFINSAdiantamentoCli_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValCOFINSAdiantamentoCli_mbir, 0)) AS ValCOFINSDiferidoAdiantamentoCli_mbir, ")

                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValCSLLCurtoPrazo_mbir) AS ValCSLLCurtoPrazo_mbir, SUM(MapaBaseImpostoRET.ValCSLLLongoPrazo_mbir) AS ValCSLLLongoPrazo_mbir, SUM(MapaBaseImpostoRET.ValCSLLAdiantamentoCli_mbir) AS ValCSLLAdiantamentoCli_mbir, ")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValCSLLCurtoPrazo_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValCSLLCurtoPrazo_mbir, 0)) AS ValCSLLDiferidoCurtoPrazo_mbir, ")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValCSLLLongoPrazo_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValCSLLLongoPrazo_mbir, 0)) AS ValCSLLDiferidoLongoPrazo_mbir, ")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValCSLLAdiantamentoCli_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValCSLLAdiantamentoCli_mbir, 0)) AS ValCSLLDiferidoAdiantamentoCli_mbir, ")

                    ' IRPJTotal and its siblings are short + long − advance, for example 3200 +
                    ' 1000 − 500 = 3700. The Diferido totals apply the same rule to the
                    ' month-over-month differences.
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValIRPJCurtoPrazo_mbir + MapaBaseImpostoRET.ValIRPJLongoPrazo_mbir - MapaBaseImpostoRET.ValIRPJAdiantamentoCli_mbir) AS IRPJTotal,")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValPISCurtoPrazo_mbir + MapaBaseImpostoRET.ValPISLongoPrazo_mbir - MapaBaseImpostoRET.ValPISAdiantamentoCli_mbir) AS PISTotal,")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValCOFINSCurtoPrazo_mbir + MapaBaseImpostoRET.ValCOFINSLongoPrazo_mbir - MapaBaseImpostoRET.ValCOFINSAdiantamentoCli_mbir) AS COFINSTotal,")
                    stConsulta.AppendLine("   SUM(MapaBaseImpostoRET.ValCSLLCurtoPrazo_mbir + MapaBaseImpostoRET.ValCSLLLongoPrazo_mbir - MapaBaseImpostoRET.ValCSLLAdiantamentoCli_mbir) AS CSLLTotal,")

                    stConsulta.AppendLine("   SUM((MapaBaseImpostoRET.ValIRPJCurtoPrazo_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValIRPJCurtoPrazo_mbir, 0) + (MapaBaseImpostoRET.ValIRPJLongoPrazo_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValIRPJLongoPrazo_mbir, 0))) - (MapaBaseImpostoRET.ValIRPJAdiantamentoCli_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValIRPJAdiantamentoCli_mbir, 0))) AS IRPJDiferidoTotal,")
                    stConsulta.AppendLine("   SUM((MapaBaseImpostoRET.ValPISCurtoPrazo_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValPISCurtoPrazo_mbir, 0) + (MapaBaseImpostoRET.ValPISLongoPrazo_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValPISLongoPrazo_mbir, 0))) - (MapaBaseImpostoRET.ValPISAdiantamentoCli_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValPISAdiantamentoCli_mbir, 0))) AS PISDiferidoTotal,")
                    stConsulta.AppendLine("   SUM((MapaBaseImpostoRET.ValCOFINSCurtoPrazo_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValCOFINSCurtoPrazo_mbir, 0) + (MapaBaseImpostoRET.ValCOFINSLongoPrazo_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValCOFINSLongoPrazo_mbir, 0))) - (MapaBaseImpostoRET.ValCOFINSAdiantamentoCli_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValCOFINSAdiantamentoCli_mbir, 0))) AS COFINSDiferidoTotal,")
                    stConsulta.AppendLine("   SUM((MapaBaseImpostoRET.ValCSLLCurtoPrazo_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValCSLLCurtoPrazo_mbir, 0) + (MapaBaseImpostoRET.ValCSLLLongoPrazo_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValCSLLLongoPrazo_mbir, 0))) - (MapaBaseImpostoRET.ValCSLLAdiantamentoCli_mbir - ISNULL(MapaBaseImpostoRETMesAnt.ValCSLLAdiantamentoCli_mbir, 0))) AS CSLLDiferidoTotal,")

                    ' The additional IRPJ columns are selected without SUM and are therefore part
                    ' of the GROUP BY. Rows under one RET number with different values in them
                    ' come out as separate rows.
                    stConsulta.AppendLine("   ValAdicIRPJCurtoPrazo_mpri, ValAdicIRPJLongoPrazo_mpri")
                Else

                    ' Persisted mode reads stored values and computes only the totals. The
                    ' additional IRPJ columns are literal 0 in this mode.
                    stConsulta.AppendLine("SELECT NumRet_mbir, Descr_ret, CNPJRET_ofr, PorcRETAliqIRPJ_mbir, PorcRETAliqCOFINS_mbir, PorcRETAliqPIS_mbir, PorcRETAliqCSLL_mbir, ")

                    stConsulta.AppendLine("   ValIRPJCurtoPrazo_mbir, ValIRPJLongoPrazo_mbir, ValIRPJAdiantamentoCli_mbir, ")
                    stConsulta.AppendLine("   ValPISCurtoPrazo_mbir, ValPISLongoPrazo_mbir, ValPISAdiantamentoCli_mbir, ")
                    stConsulta.AppendLine("   ValCOFINSCurtoPrazo_mbir, ValCOFINSLongoPrazo_mbir, ValCOFINSAdiantamentoCli_mbir, ")
                    stConsulta.AppendLine("   ValCSLLCurtoPrazo_mbir, ValCSLLLongoPrazo_mbir, ValCSLLAdiantamentoCli_mbir, ")

                    stConsulta.AppendLine("   ValIRPJDiferidoCurtoPrazo_mbir, ValIRPJDiferidoLongoPrazo_mbir, ValIRPJDiferidoAdiantamentoCli_mbir, ")
                    stConsulta.AppendLine("   ValPISDiferidoCurtoPrazo_mbir, ValPISDiferidoLongoPrazo_mbir, ValPISDiferidoAdiantamentoCli_mbir, ")
                    stConsulta.AppendLine("   ValCOFINSDiferidoCurtoPrazo_mbir, ValCOFINSDiferidoLongoPrazo_mbir, ValCOFINSDiferidoAdiantamentoCli_mbir, ")
                    stConsulta.AppendLine("   ValCSLLDiferidoCurtoPrazo_mbir, ValCSLLDiferidoLongoPrazo_mbir, ValCSLLDiferidoAdiantamentoCli_mbir, ")

                    stConsulta.AppendLine("   (ValIRPJCurtoPrazo_mbir + ValIRPJLongoPrazo_mbir - ValIRPJAdiantamentoCli_mbir) AS IRPJTotal,")
                    stConsulta.AppendLine("   (ValPISCurtoPrazo_mbir + ValPISLongoPrazo_mbir - ValPISAdiantamentoCli_mbir) AS PISTotal,")
                    stConsulta.AppendLine("   (ValCOFINSCurtoPrazo_mbir + ValCOFINSLongoPrazo_mbir - ValCOFINSAdiantamentoCli_mbir) AS COFINSTotal,")
                    stConsulta.AppendLine("   (ValCSLLCurtoPrazo_mbir + ValCSLLLongoPrazo_mbir - ValCSLLAdiantamentoCli_mbir) AS CSLLTotal,")

                    stConsulta.AppendLine("   (ValIRPJDiferidoCurtoPrazo_mbir + ValIRPJDiferidoLongoPrazo_mbir - ValIRPJDiferidoAdiantamentoCli_mbir) AS IRPJDiferidoTotal,")
                    stConsulta.AppendLine("   (ValPISDiferidoCurtoPrazo_mbir + ValPISDiferidoLongoPrazo_mbir - ValPISDiferidoAdiantamentoCli_mbir) AS PISDiferidoTotal,")
                    stConsulta.AppendLine("   (ValCOFINSDiferidoCurtoPrazo_mbir + ValCOFINSDiferidoLongoPrazo_mbir - ValCOFINSDiferidoAdiantamentoCli_mbir) AS COFINSDiferidoTotal,")
                    stConsulta.AppendLine("   (ValCSLLDiferidoCurtoPrazo_mbir + ValCSLLDiferidoLongoPrazo_mbir - ValCSLLDiferidoAdiantamentoCli_mbir) AS CSLLDiferidoTotal,")

                    stConsulta.AppendLine("   0 AS ValAdicIRPJCurtoPrazo_mpri, 0 AS ValAdicIRPJLongoPrazo_mpri")

                End If

                ' The FROM chain tests the flags in the same order as the SELECT chain above.
                If processandoMapa And consultaDadosProcessados = False Then

                    ' The caller's temp table is read as MapaResolucao. Its NumRet_ven,
                    ' Empresa_prc and Obra_itv columns drive the joins below, and Ret_ven drives
                    ' the CASE tests above.
                    stConsulta.AppendLine("FROM " & tabTempMapaResolucao & " AS MapaResolucao")

                    ' Left-joins the stored RET row of the same project and saldo date whose
                    ' NumRet_mbir equals the sale's NumRet_ven. Sales without such a row keep
                    ' their row, with nulls in its place.
                    stConsulta.AppendLine("LEFT JOIN (")
                    stConsulta.AppendLine("   SELECT NumMpprj_mbir, DataSaldo_mbir, NumRet_mbir, PorcRETAliqIRPJ_mbir, PorcRETAliqCOFINS_mbir, PorcRETAliqPIS_mbir, PorcRETAliqCSLL_mbir, ValRETAdicIrpj_mbir, ")
                    stConsulta.AppendLine("   ValIRPJCurtoPrazo_mbir, ValIRPJLongoPrazo_mbir, ValIRPJAdiantamentoCli_mbir, ")
                    stConsulta.AppendLine("   ValPISCurtoPrazo_mbir, ValPISLongoPrazo_mbir, ValPISAdiantamentoCli_mbir, ")
                    stConsulta.AppendLine("   ValCOFINSCurtoPrazo_mbir, ValCOFINSLongoPrazo_mbir, ValCOFINSAdiantamentoCli_mbir, ")
                    stConsulta.AppendLine("   ValCSLLCurtoPrazo_mbir, ValCSLLLongoPrazo_mbir, ValCSLLAdiantamentoCli_mbir, ")

                    stConsulta.AppendLine("   ValIRPJDiferidoCurtoPrazo_mbir, ValIRPJDiferidoLongoPrazo_mbir, ValIRPJDiferidoAdiantamentoCli_mbir, ")
                    stConsulta.AppendLine("   ValPISDiferidoCurtoPrazo_mbir, ValPISDiferidoLongoPrazo_mbir, ValPISDiferidoAdiantamentoCli_mbir, ")
                    stConsulta.AppendLine("   ValCOFINSDiferidoCurtoPrazo_mbir, ValCOFINSDiferidoLongoPrazo_mbir, ValCOFINSDiferidoAdiantamentoCli_mbir, ")
                    stConsulta.AppendLine("   ValCSLLDiferidoCurtoPrazo_mbir, ValCSLLDiferidoLongoPrazo_mbir, ValCSLLDiferidoAdiantamentoCli_mbir, ")

                    stConsulta.AppendLine("   (ValIRPJCurtoPrazo_mbir + ValIRPJLongoPrazo_mbir - ValIRPJAdiantamentoCli_mbir) AS IRPJTotal,")
                    stConsulta.AppendLine("   (ValPISCurtoPrazo_mbir + ValPISLongoPrazo_mbir - ValPISAdiantamentoCli_mbir) AS PISTotal,")
                    stConsulta.AppendLine("   (ValCOFINSCurtoPrazo_mbir + ValCOFINSLongoPrazo_mbir - ValCOFINSAdiantamentoCli_mbir) AS COFINSTotal,")
                    stConsulta.AppendLine("   (ValCSLLCurtoPrazo_mbir + ValCSLLLongoPrazo_mbir - ValCSLLAdiantamentoCli_mbir) AS CSLLTotal,")

                    stConsulta.AppendLine("   (ValIRPJDiferidoCurtoPrazo_mbir + ValIRPJDiferidoLongoPrazo_mbir - ValIRPJDiferidoAdiantamentoCli_mbir) AS IRPJDiferidoTotal,")
                    stConsulta.AppendLine("   (ValPISDiferidoCurtoPrazo_mbir + ValPISDiferidoLongoPrazo_mbir - ValPISDiferidoAdiantamentoCli_mbir) AS PISDiferidoTotal,")
                    stConsulta.AppendLine("   (ValCOFINSDiferidoCurtoPrazo_mbir + ValCOFINSDiferidoLongoPrazo_mbir - ValCOFINSDiferidoAdiantamentoCli_mbir) AS COFINSDiferidoTotal,")
                    stConsulta.AppendLine("   (ValCSLLDiferidoCurtoPrazo_mbir + ValCSLLDiferidoLongoPrazo_mbir - ValCSLLDiferidoAdiantamentoCli_mbir) AS CSLLDiferidoTotal")

                    stConsulta.AppendLine("   FROM MapaBaseImpostoRET")
                    stConsulta.AppendLine("   WHERE  NumMpprj_mbir = " & numProjeto)
                    stConsulta.AppendLine("     AND DataSaldo_mbir = " & FormatarDataBD(dtSaldo, False))
                    stConsulta.AppendLine(") AS MapaBaseImpostoRET")
                    stConsulta.AppendLine("   ON MapaBaseImpostoRET.NumRet_mbir = MapaResolucao.NumRet_ven ")
                    stConsulta.AppendLine("   AND MapaBaseImpostoRET.NumMpprj_mbir = " & numProjeto)
                    stConsulta.AppendLine("   AND MapaBaseImpostoRET.DataSaldo_mbir = " & FormatarDataBD(dtSaldo, False))

                    ' The ON clause compares Num_mpprj only with numProjeto. When that project has
                    ' NumRet_mpprj set, its row attaches to every sale row; otherwise the
                    ' subquery's filter leaves nulls.
                    stConsulta.AppendLine("LEFT JOIN (")
                    stConsulta.AppendLine("   SELECT Num_mpprj, NumRet_mpprj, PorcAliqIRPJ_mpprj, PorcAliqCSLL_mpprj, PorcAliqPIS_mpprj, PorcAliqCOFINS_mpprj")
                    stConsulta.AppendLine("   FROM MapaProjeto")
                    stConsulta.AppendLine("   WHERE NumRet_mpprj IS NOT NULL")
                    stConsulta.AppendLine(") AS MapaProjeto")
                    stConsulta.AppendLine("   ON MapaProjeto.Num_mpprj = " & numProjeto)

                    ' TributacaoRET lists, for each company, obra and RET number, the
                    ' TabRetAliquota row in force at dtSaldo, together with the obra's
                    ' CNPJRET_ofr. Sales are matched on company, obra and NumRet_ven. Without a
                    ' match the RET rates are null: the CASE expressions above treat them as 0,
                    ' and the PorcRET columns fall back to the project rates.
                    stConsulta.AppendLine("LEFT JOIN (")
                    stConsulta.AppendLine("   SELECT ObraFiscalRET.Empresa_ofr, ObraFiscalRET.Obra_ofr, ObraFiscalRET.CNPJRET_ofr, ")
                    stConsulta.AppendLine("      ObraFiscalRET.NumRet_ofr, TabRetAliquota.Aliquota_reta, TabRetAliquota.AliquotaPIS_reta, ")
                    stConsulta.AppendLine("      TabRetAliquota.AliquotaCofins_reta, TabRetAliquota.AliquotaIRPJ_reta, TabRetAliquota.AliquotaCSLL_reta ")
                    stConsulta.AppendLine("   FROM ObraFiscalRET ")
                    stConsulta.AppendLine("   INNER JOIN TabRetAliquota ")
                    stConsulta.AppendLine("      ON ObraFiscalRET.NumRet_ofr = TabRetAliquota.NumRet_reta ")
                    stConsulta.AppendLine("   INNER JOIN ( ")
                    ' MaiorData keeps, for each RET number, the latest DataInicio_reta that is not
                    ' after dtSaldo, and joining back on number and date picks that single rate
                    ' row. With start dates in months 1 and 6 of a year and dtSaldo in month 4,
                    ' the month 1 rates apply.
                    stConsulta.AppendLine("      SELECT NumRet_reta, MAX(DataInicio_reta) AS DataInicio_reta ")
                    stConsulta.AppendLine("      FROM TabRetAliquota ")
                    stConsulta.AppendLine("      WHERE DataInicio_reta <=" & FormatarDataBD(dtSaldo, False))
                    stConsulta.AppendLine("      GROUP BY NumRet_reta ")
                    stConsulta.AppendLine("   ) MaiorData ")
                    stConsulta.AppendLine("      ON MaiorData.NumRet_reta = TabRetAliquota.NumRet_reta ")
                    stConsulta.AppendLine("      AND MaiorData.DataInicio_reta = TabRetAliquota.DataInicio_reta ")
                    stConsulta.AppendLine(") AS TributacaoRET ")
                    stConsulta.AppendLine("   ON TributacaoRET.Empresa_ofr = MapaResolucao.Empresa_prc ")
                    stConsulta.AppendLine("   AND TributacaoRET.Obra_ofr = MapaResolucao.Obra_itv ")
                    stConsulta.AppendLine("   AND TributacaoRET.NumRet_ofr = MapaResolucao.NumRet_ven ")

                    stConsulta.AppendLine("LEFT JOIN TabRet ")
                    stConsulta.AppendLine("   ON TabRet.Num_ret = TributacaoRET.NumRet_ofr")

                ElseIf consultaDadosProcessados Then

                    ' Processed-data mode reads the caller's RET temp table. It compares each RET
                    ' number with the stored MapaBaseImpostoRET rows of numProjeto one month
                    ' before dtSaldo, matched on RET number only.
                    stConsulta.AppendLine("FROM " & tabelaTemporariaRet & " AS MapaBaseImpostoRET")
                    stConsulta.AppendLine("LEFT JOIN MapaBaseImpostoRET AS MapaBaseImpostoRETMesAnt")
                    stConsulta.AppendLine("   ON MapaBaseImpostoRETMesAnt.NumRet_mbir = MapaBaseImpostoRET.NumRet_mbir")
                    stConsulta.AppendLine("   AND MapaBaseImpostoRETMesAnt.NumMpprj_mbir = " & numProjeto)
                    stConsulta.AppendLine("   AND MapaBaseImpostoRETMesAnt.DataSaldo_mbir = " & FormatarDataBD(DateAdd("m", -1, dtSaldo), False))

                    stConsulta.AppendLine("LEFT JOIN TabRet")
                    stConsulta.AppendLine("   ON TabRet.Num_ret = MapaBaseImpostoRET.NumRet_mbir")

                    ' Sales without a RET number are excluded, so only RET groups appear.
                    stConsulta.AppendLine("WHERE MapaBaseImpostoRET.NumRet_mbir IS NOT NULL")

                    stConsulta.AppendLine("GROUP BY MapaBaseImpostoRET.NumRet_mbir, Descr_ret, CNPJRET_ofr, MapaBaseImpostoRET.PorcRETAliqIRPJ_mbir, ")
                    stConsulta.AppendLine("   MapaBaseImpostoRET.PorcRETAliqCOFINS_mbir, MapaBaseImpostoRET.PorcRETAliqPIS_mbir, MapaBaseImpostoRET.PorcRETAliqCSLL_mbir, ValAdicIRPJCurtoPrazo_mpri, ValAdicIRPJLongoPrazo_mpri")
                Else

                    ' Persisted mode reads MapaBaseImpostoRET, and the WHERE added after the chain
                    ' limits it to numProjeto and dtSaldo.
                    stConsulta.AppendLine("FROM MapaBaseImpostoRET")

                    ' MapaResolucao is reduced to one row per company, obra and RET number of the
                    ' project and date. Each stored RET row is then paired with every company and
                    ' obra that used that RET number in the month. RET rows whose number does not
                    ' appear in MapaResolucao drop out.
                    stConsulta.AppendLine("INNER JOIN (")
                    stConsulta.AppendLine("   SELECT NumMpprj_mpr, DataSaldo_mpr, Empresa_mpr, Obra_mpr, NumRet_mpr")
                    stConsulta.AppendLine("   FROM MapaResolucao")
                    stConsulta.AppendLine("   WHERE NumMpprj_mpr = " & numProjeto)
                    stConsulta.AppendLine("      AND DataSaldo_mpr = " & FormatarDataBD(dtSaldo, False))
                    stConsulta.AppendLine("   GROUP BY NumMpprj_mpr, DataSaldo_mpr, Empresa_mpr, Obra_mpr, NumRet_mpr")
                    stConsulta.AppendLine(") AS MapaResolucao")
                    stConsulta.AppendLine("ON MapaBaseImpostoRET.NumMpprj_mbir = MapaResolucao.NumMpprj_mpr")
                    stConsulta.AppendLine("AND MapaBaseImpostoRET.DataSaldo_mbir = MapaResolucao.DataSaldo_mpr")
                    stConsulta.AppendLine("AND MapaBaseImpostoRET.NumRet_mbir = MapaResolucao.NumRet_mpr")

                    'OBTENDO DADOS DE TRIBUTAÇÃO PARA PODER EXIBIR LINHA DE RECEITA MESMO QUE NÃO CALCULADO MAPA

                    stConsulta.AppendLine("LEFT JOIN (")
                    stConsulta.AppendLine("   SELECT ObraFiscalRET.Empresa_ofr, ObraFiscalRET.Obra_ofr, ObraFiscalRET.CNPJRET_ofr,")
                    stConsulta.AppendLine("      ObraFiscalRET.NumRet_ofr, TabRetAliquota.Aliquota_reta, TabRetAliquota.AliquotaPIS_reta,")
                    stConsulta.AppendLine("      TabRetAliquota.AliquotaCofins_reta, TabRetAliquota.AliquotaIRPJ_reta, TabRetAliquota.AliquotaCSLL_reta")
                    stConsulta.AppendLine("   FROM ObraFiscalRET")
                    stConsulta.AppendLine("   INNER JOIN TabRetAliquota")
                    stConsulta.AppendLine("      ON ObraFiscalRET.NumRet_ofr = TabRetAliquota.NumRet_reta")
                    stConsulta.AppendLine("   INNER JOIN (")
                    stConsulta.AppendLine("      SELECT NumRet_reta, MAX(DataInicio_reta) AS DataInicio_reta")
                    stConsulta.AppendLine("      FROM TabRetAliquota")
                    stConsulta.AppendLine("      WHERE DataInicio_reta <= " & FormatarDataBD(dtSaldo, False))
                    stConsulta.AppendLine("      GROUP BY NumRet_reta")
                    stConsulta.AppendLine("   ) MaiorData")
                    stConsulta.AppendLine("      ON MaiorData.NumRet_reta = TabRetAliquota.NumRet_reta")
                    stConsulta.AppendLine("      AND MaiorData.DataInicio_reta = TabRetAliquota.DataInicio_reta")
                    stConsulta.AppendLine(") AS TributacaoRET")
                    ' Here the keys come from the grouped MapaResolucao rows rather than from
                    ' individual sale rows.
                    stConsulta.AppendLine("   ON TributacaoRET.Empresa_ofr = MapaResolucao.Empresa_mpr")
                    stConsulta.AppendLine("   AND TributacaoRET.Obra_ofr = MapaResolucao.Obra_mpr")
                    stConsulta.AppendLine("   AND TributacaoRET.NumRet_ofr = MapaResolucao.NumRet_mpr")

                    stConsulta.AppendLine("LEFT JOIN TabRet")
                    stConsulta.AppendLine("   ON TabRet.Num_ret = TributacaoRET.NumRet_ofr")
                End If

                ' Processing mode already restricts the stored rows inside its subquery, and
                ' processed-data mode reads only the temp table, so only the persisted mode needs
                ' this filter.
                If processandoMapa = False And consultaDadosProcessados = False Then
                    stConsulta.AppendLine("WHERE MapaBaseImpostoRET.NumMpprj_mbir = " & numProjeto)
                    stConsulta.AppendLine("   AND MapaBaseImpostoRET.DataSaldo_mbir = " & FormatarDataBD(dtSaldo, False))
                End If

                MontaConsultaMapaImpostosRet = stConsulta.ToString

            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the updated-budget query for the listed projects: one row per project and saldo
    ''' date, with tax totals, the additional IRPJ base, the deferred AVP, and the sold and total
    ''' ideal fractions. Unlike the other builders, it acts on the database: it drops and recreates
    ''' #FracaoIdealVendido through its own SqlClientEntity. The returned text reads that temp
    ''' table, so it only works where that table is visible. numProjetos must be a comma-separated
    ''' list of integers.
    ''' </summary>
    Public Function MontaConsultaOrcamentoAtualizado(numProjetos As String) As String

        Dim stConsultaMapaOrcamento As New System.Text.StringBuilder
        Dim stConsultaFracaoIdealVendidos As New System.Text.StringBuilder
        ' Connection object used only to prepare the temp table; the returned query is not run
        ' here.
        Dim Conexao As New SqlClientEntity

        ' Normalizes the list, or throws ArgumentException, before any SQL is built. A blank list
        ' is returned unchanged and leaves the IN lists below empty.
        numProjetos = FormatarListaNumerica(numProjetos)

        stConsultaMapaOrcamento.AppendLine("SELECT MapaOrcamentoAtualizado.NumMpprj_moa, Descr_mpprj, MapaOrcamentoAtualizado.DataSaldo_moa, UsrCad_moa, DataCad_moa, PorcCorrecao_moa, ValCustoOrcado_moa,")
        stConsultaMapaOrcamento.AppendLine("   ValCustoIncorrido_moa, ValCustoOrcadoAjuste_moa, ValCustoOrcadoAtualizado_moa, ValProvManut_moa, ValCustoIncorridoAcum_moa,")
        stConsultaMapaOrcamento.AppendLine("   PorcObraComplet_moa, ValCustoIncorrAprop_moa, ValSaldoImovConst_moa, ValConstComisMes_moa, ValDespComisResult_moa,")
        stConsultaMapaOrcamento.AppendLine("   ValSaldoComis_moa, PorcCustoImovelVend_moa, ValPermutaBaixa_moa, ValPermutaCalculo_moa,")
        stConsultaMapaOrcamento.AppendLine("   AvpAteHabite_moa, AvpTipoDesc_moa, ValAvpTaxaDesc_moa, ValTotAVP_moa, ValProvMntApropriada_moa, ValCustoIncorridoEstorno_moa, ValTotRecContrAcumulada_moa, ValTotRecContrMes_moa, ValTotRecContrMesDistrato_moa,")
        stConsultaMapaOrcamento.AppendLine("   ValTotRecContrPeriodoPrincipal_moa, ValTotRecContrPeriodoJuros_moa, ValTotRecContrPeriodoCorrecao_moa,")
        stConsultaMapaOrcamento.AppendLine("   ValTotRecContrPeriodoTaxaBoleto_moa, ValTotRecContrPeriodoAcrescimo_moa, ValTotRecContrPeriodoDescontoCusta_moa, ValTotRecContrPeriodoJurosAtraso_moa, ")
        stConsultaMapaOrcamento.AppendLine("   ValTotRecContrPeriodoMulta_moa, ValTotRecContrPeriodoCorrecaoAtraso_moa, ValTotRecContrPeriodoDesconto_moa, ValTotRecContrPeriodoDescontoCondicional_moa, ")
        stConsultaMapaOrcamento.AppendLine("   ValTotDistrato_moa, ValTotFimCliente_moa, ValTotFimAdiantCli_moa, ValTotFimAdiantCliMes_moa, ValTotFimClienteMes_moa,")
        stConsultaMapaOrcamento.AppendLine("   ValTotClienteResolucaoPrincipal_moa, ValTotClienteResolucaoJuros_moa, ValTotClienteResolucaoCorrecao_moa, ValTotClienteResolucaoTaxaBoleto_moa, ")
        stConsultaMapaOrcamento.AppendLine("   ValTotClienteResolucaoAcrescimo_moa, ValTotClienteResolucaoDescontoCusta_moa, ValTotClienteResolucaoJurosAtraso_moa, ValTotClienteResolucaoMulta_moa, ")
        stConsultaMapaOrcamento.AppendLine("   ValTotClienteResolucaoCorrecaoAtraso_moa, ValTotClienteResolucaoDescontoRecebido_moa, ValTotClienteResolucaoDescontoCondicional_moa, PorcBaseIRPJ_moa, PorcBaseCSLL_moa, ValLimiteAdicIRPJ_moa, ")
        ' ValorBaseAdicIRPJ is the IRPJ base on net revenue minus the yearly limit prorated to the
        ' saldo month, floored at 0. With base 8%, revenue 1000000, no distrato, permuta or AVP,
        ' limit 240000 and saldo in month 3: ROUND(0.08*1000000,2) = 80000 minus
        ' ROUND(240000/12*3,2) = 60000 gives 20000. In month 5 the limit part is 100000 and the
        ' result is 0.
        stConsultaMapaOrcamento.AppendLine("   CASE WHEN (ROUND(PorcBaseIRPJ_moa / 100 * (ValTotRecContrAcumulada_moa - ValTotDistrato_moa + ValPermutaCalculo_moa - ValTotAVP_moa),  2) - ROUND((ValLimiteAdicIRPJ_moa / 12 * MONTH(MapaOrcamentoAtualizado.DataSaldo_moa)),2)) < 0 THEN 0 ELSE ")
        stConsultaMapaOrcamento.AppendLine("   (ROUND(PorcBaseIRPJ_moa / 100 * (ValTotRecContrAcumulada_moa - ValTotDistrato_moa + ValPermutaCalculo_moa - ValTotAVP_moa),  2) - ROUND((ValLimiteAdicIRPJ_moa / 12 * MONTH(MapaOrcamentoAtualizado.DataSaldo_moa)),2)) END ValorBaseAdicIRPJ,")
        stConsultaMapaOrcamento.AppendLine("   PorcAliqAdicIRPJ_moa, ValAdicIrpjImpDif_moa, PorcAliqIRPJ_moa, PorcAliqCSLL_moa,")
        stConsultaMapaOrcamento.AppendLine("   PorcAliqPIS_moa, PorcAliqCOFINS_moa,")
        stConsultaMapaOrcamento.AppendLine("   CapTotDistrato_moa, CapTotClienteResolucao_moa, CapTotClienteResolucaoJuros_moa, CapTotClienteResolucaoCorrecao_moa, ")
        stConsultaMapaOrcamento.AppendLine("   CapTotClienteResolucaoTaxaBoleto_moa, CapTotClienteResolucaoAcrescimo_moa, CapTotClienteResolucaoDescontoCusta_moa, CapTotClienteResolucaoJurosAtraso_moa, ")
        stConsultaMapaOrcamento.AppendLine("   CapTotClienteResolucaoMulta_moa, CapTotClienteResolucaoCorrecaoAtraso_moa, CapTotClienteResolucaoDescontoRecebido_moa, CapTotClienteResolucaoDescontoCondicional_moa,")
        stConsultaMapaOrcamento.AppendLine("   CapTotClienteResolucaoLongo_moa, CapTotClienteResolucaoLongoJuros_moa, CapTotClienteResolucaoLongoCorrecao_moa,")
        stConsultaMapaOrcamento.AppendLine("   CapTotClienteResolucaoLongoTaxaBoleto_moa, CapTotClienteResolucaoLongoAcrescimo_moa, CapTotClienteResolucaoLongoDescontoCusta_moa, CapTotClienteResolucaoLongoJurosAtraso_moa, ")
        stConsultaMapaOrcamento.AppendLine("   CapTotClienteResolucaoLongoMulta_moa, CapTotClienteResolucaoLongoCorrecaoAtraso_moa, CapTotClienteResolucaoLongoDescontoRecebido_moa,CapTotClienteResolucaoLongoDescontoCondicional_moa,")
        stConsultaMapaOrcamento.AppendLine("   CapAdiantCliente_moa, CapTotAVP_moa, CapCustoIncorrAprop_moa, CapDespComisResult_moa, CapProvManut_moa, CapProvMntApropriada_moa,")
        stConsultaMapaOrcamento.AppendLine("   CapCustoIncorridoEstorno_moa, CapPermutaBaixa_moa, CapPISCurtoPrazo_moa, CapCOFINSCurtoPrazo_moa, CapIrpjCurtoPrazo_moa, CapCSLLCurtoPrazo_moa, CAST(CalculoAVPpeloPOC_moa AS TINYINT) AS CalculoAVPpeloPOC_moa, PorcProvManutencao_moa,")
        stConsultaMapaOrcamento.AppendLine("   ValTotClienteResolucaoLongo_moa, ValTotClienteResolucaoLongoPrincipal_moa, ValTotClienteResolucaoLongoJuros_moa, ValTotClienteResolucaoLongoJurosAtraso_moa, ValTotClienteResolucaoLongoCorrecao_moa,")
        stConsultaMapaOrcamento.AppendLine("   ValTotClienteResolucaoLongoTaxaBoleto_moa,  ValTotClienteResolucaoLongoAcrescimo_moa, ValTotClienteResolucaoLongoDescontoCusta_moa,")
        stConsultaMapaOrcamento.AppendLine("   ValTotClienteResolucaoLongoMulta_moa, ValTotClienteResolucaoLongoCorrecaoAtraso_moa, ValTotClienteResolucaoLongoDescontoRecebido_moa, ValTotClienteResolucaoLongoDescontoCondicional_moa,")
        ' AvpDiferido_moa comes from the ResolucaoMesAnt subquery below and is 0 when the month
        ' has no row there.
        stConsultaMapaOrcamento.AppendLine("   ValProvManutAcumulado_moa, ConsiderarPermutaBaseImposto_moa, CAST(AjusteRecebimento_moa AS TINYINT) AS AjusteRecebimento_moa, TipoDataDeposito_moa, TipoRegraCurtoLongoPrazo_moa,  ISNULL(ResolucaoMesAnt.AvpDiferido,0) As AvpDiferido_moa, ")
        stConsultaMapaOrcamento.AppendLine("   ValorCurtoPrazoAcumulado_moa, ValorLongoPrazoAcumulado_moa, CAST(Status_moa AS TINYINT) AS Status_moa, Empresas.Codigo_emp, ConsiderarCurvaDeObra_moa,")
        ' ValTotReceitaContrato is the sum of the two opening revenue columns, for example 300 +
        ' 20 = 320.
        stConsultaMapaOrcamento.AppendLine("   MapaOrcamentoAtualizado.ValTotiniReceitaContrato_moa, MapaOrcamentoAtualizado.ValTotSaldoIniRecCorrMes_moa, (MapaOrcamentoAtualizado.ValTotiniReceitaContrato_moa + MapaOrcamentoAtualizado.ValTotSaldoIniRecCorrMes_moa) ValTotReceitaContrato, ")
        stConsultaMapaOrcamento.AppendLine("   MapaOrcamentoAtualizado.ValTotAjusteRecebimento_moa, MapaOrcamentoAtualizado.ValTotRecebeMes_moa, MapaOrcamentoAtualizado.ValTotRecebeAcum_moa, ISNULL(FracaoIdealTotal_unid, 0) FracaoIdealTotal_unid, ")
        stConsultaMapaOrcamento.AppendLine("   CapIRPJLongoPrazo_moa, CapCSLLLongoPrazo_moa, CapPISLongoPrazo_moa, CapCOFINSLongoPrazo_moa, CapIRPJAdiantamentoClientes_moa, CapCSLLAdiantamentoClientes_moa, CapPISAdiantamentoClientes_moa, CapCOFINSAdiantamentoClientes_moa, ")

        stConsultaMapaOrcamento.AppendLine("   ValIRPJCurtoPrazo_moa, ValPISCurtoPrazo_moa, ValCOFINSCurtoPrazo_moa, ValCSLLCurtoPrazo_moa,")
        stConsultaMapaOrcamento.AppendLine("   ValIRPJLongoPrazo_moa, ValPISLongoPrazo_moa, ValCOFINSLongoPrazo_moa, ValCSLLLongoPrazo_moa,")
        stConsultaMapaOrcamento.AppendLine("   ValIRPJAdiantamentoCli_moa, ValPISAdiantamentoCli_moa, ValCOFINSAdiantamentoCli_moa, ValCSLLAdiantamentoCli_moa,")
        stConsultaMapaOrcamento.AppendLine("   ValIRPJDiferidoCurtoPrazo_moa, ValPISDiferidoCurtoPrazo_moa, ValCOFINSDiferidoCurtoPrazo_moa, ValCSLLDiferidoCurtoPrazo_moa,")
        stConsultaMapaOrcamento.AppendLine("   ValIRPJDiferidoLongoPrazo_moa, ValPISDiferidoLongoPrazo_moa, ValCOFINSDiferidoLongoPrazo_moa, ValCSLLDiferidoLongoPrazo_moa,")
        stConsultaMapaOrcamento.AppendLine("   ValIRPJDiferidoAdiantamentoCli_moa, ValPISDiferidoAdiantamentoCli_moa, ValCOFINSDiferidoAdiantamentoCli_moa, ValCSLLDiferidoAdiantamentoCli_moa,")

        ' The tax totals follow the same short + long − advance rule as the per-sale queries, for
        ' both current and deferred values.
        stConsultaMapaOrcamento.AppendLine("   (ValIRPJCurtoPrazo_moa + ValIRPJLongoPrazo_moa - ValIRPJAdiantamentoCli_moa) AS ValTotalIRPJ_moa,")
        stConsultaMapaOrcamento.AppendLine("   (ValPISCurtoPrazo_moa + ValPISLongoPrazo_moa - ValPISAdiantamentoCli_moa) AS ValTotalPIS_moa,")
        stConsultaMapaOrcamento.AppendLine("   (ValCOFINSCurtoPrazo_moa + ValCOFINSLongoPrazo_moa - ValCOFINSAdiantamentoCli_moa) AS ValTotalCOFINS_moa,")
        stConsultaMapaOrcamento.AppendLine("   (ValCSLLCurtoPrazo_moa + ValCSLLLongoPrazo_moa - ValCSLLAdiantamentoCli_moa) AS ValTotalCSLL_moa,")

        stConsultaMapaOrcamento.AppendLine("   (ValIRPJDiferidoCurtoPrazo_moa + ValIRPJDiferidoLongoPrazo_moa - ValIRPJDiferidoAdiantamentoCli_moa) AS ValTotalIRPJDiferido_moa,")
        stConsultaMapaOrcamento.AppendLine("   (ValPISDiferidoCurtoPrazo_moa + ValPISDiferidoLongoPrazo_moa - ValPISDiferidoAdiantamentoCli_moa) AS ValTotalPISDiferido_moa,")
        stConsultaMapaOrcamento.AppendLine("   (ValCOFINSDiferidoCurtoPrazo_moa + ValCOFINSDiferidoLongoPrazo_moa - ValCOFINSDiferidoAdiantamentoCli_moa) AS ValTotalCOFINSDiferido_moa,")
        stConsultaMapaOrcamento.AppendLine("   (ValCSLLDiferidoCurtoPrazo_moa + ValCSLLDiferidoLongoPrazo_moa - ValCSLLDiferidoAdiantamentoCli_moa) AS ValTotalCSLLDiferido_moa,")

        stConsultaMapaOrcamento.AppendLine("   CapEstornoRecebAcumMesDistrato_moa, ValEstornoRecebAcumDistrato_moa, ISNULL(FracaoIdealVendido_unid, 0) FracaoIdealVendido_unid")

        stConsultaMapaOrcamento.AppendLine("FROM MapaOrcamentoAtualizado")

        ' The INNER JOIN with fn_RetornaCapsMapaOrcamentoAtualizado keeps only the project months
        ' that the function returns.
        stConsultaMapaOrcamento.AppendLine("INNER JOIN fn_RetornaCapsMapaOrcamentoAtualizado() AS CapsMapaOrcamentoAtualizado")
        stConsultaMapaOrcamento.AppendLine("   ON MapaOrcamentoAtualizado.NumMpprj_moa = CapsMapaOrcamentoAtualizado.NumeroProjeto")
        stConsultaMapaOrcamento.AppendLine("   AND MapaOrcamentoAtualizado.DataSaldo_moa = CapsMapaOrcamentoAtualizado.DataSaldo")

        ' The company comes from the project, and Codigo_emp is returned with each row.
        stConsultaMapaOrcamento.AppendLine("INNER JOIN MapaProjeto ON MapaOrcamentoAtualizado.NumMpprj_moa = MapaProjeto.Num_mpprj")
        stConsultaMapaOrcamento.AppendLine("INNER JOIN Empresas ON MapaProjeto.Empresa_mpprj = Empresas.Codigo_emp")
        ' SUBSELECT PARA RETORNAR VALOR DE RECEITA CONTRATAUAL DIFERIDA (AVP)
        stConsultaMapaOrcamento.AppendLine("LEFT JOIN ( ")
        stConsultaMapaOrcamento.AppendLine("                SELECT MapaOrcamentoAtualizado.NumMpprj_moa, ")
        stConsultaMapaOrcamento.AppendLine("                       MapaOrcamentoAtualizado.DataSaldo_moa, ")
        ' AvpDiferido is the month's ValTotAVP_moa summed over the cap function's rows, minus the
        ' same sum for the previous month. With 1200 now and 1000 before it is 200; with no
        ' previous month, ISNULL makes it the full 1200. MP.ValTotAVP_moa is in the GROUP BY so it
        ' can be used outside the SUM.
        stConsultaMapaOrcamento.AppendLine("                       SUM(ISNULL(CapsMapaOrcamentoAtualizado.ValTotAVP_moa, 0)) - ISNULL(MP.ValTotAVP_moa, 0)    AS AvpDiferido ")
        stConsultaMapaOrcamento.AppendLine("                FROM   MapaOrcamentoAtualizado ")
        stConsultaMapaOrcamento.AppendLine("                       INNER JOIN fn_RetornaCapsMapaOrcamentoAtualizado() AS CapsMapaOrcamentoAtualizado ")
        stConsultaMapaOrcamento.AppendLine("                            ON  MapaOrcamentoAtualizado.NumMpprj_moa = CapsMapaOrcamentoAtualizado.NumeroProjeto ")
        stConsultaMapaOrcamento.AppendLine("                            AND MapaOrcamentoAtualizado.DataSaldo_moa = CapsMapaOrcamentoAtualizado.DataSaldo ")
        stConsultaMapaOrcamento.AppendLine("                       LEFT JOIN ( ")
        stConsultaMapaOrcamento.AppendLine("                                SELECT DataSaldo_moa, ")
        stConsultaMapaOrcamento.AppendLine("                                       NumMpprj_moa, ")
        stConsultaMapaOrcamento.AppendLine("                                       SUM(ValTotAVP_moa) AS ValTotAVP_moa ")
        stConsultaMapaOrcamento.AppendLine("                                FROM   MapaOrcamentoAtualizado AS MP ")
        stConsultaMapaOrcamento.AppendLine("                       INNER JOIN fn_RetornaCapsMapaOrcamentoAtualizado() AS CapsMapaOrcamentoAtualizado ")
        stConsultaMapaOrcamento.AppendLine("                          ON  MP.NumMpprj_moa = CapsMapaOrcamentoAtualizado.NumeroProjeto ")
        stConsultaMapaOrcamento.AppendLine("                          AND  MP.DataSaldo_moa = CapsMapaOrcamentoAtualizado.DataSaldo ")
        stConsultaMapaOrcamento.AppendLine("                                GROUP BY DataSaldo_moa, NumMpprj_moa ")
        stConsultaMapaOrcamento.AppendLine("                                  ")
        stConsultaMapaOrcamento.AppendLine("                            ) AS MP ")
        stConsultaMapaOrcamento.AppendLine("                            ON  MP.NumMpprj_moa = MapaOrcamentoAtualizado.NumMpprj_moa ")
        ' The previous month is found with DATEADD(MONTH, -1) on the saldo date, so only a row
        ' exactly one month earlier counts.
        stConsultaMapaOrcamento.AppendLine("                            AND MP.DataSaldo_moa = DATEADD(MONTH,-1, MapaOrcamentoAtualizado.DataSaldo_moa) ")
        stConsultaMapaOrcamento.AppendLine("                GROUP BY MapaOrcamentoAtualizado.NumMpprj_moa, MapaOrcamentoAtualizado.DataSaldo_moa, MP.ValTotAVP_moa ")
        stConsultaMapaOrcamento.AppendLine("            )  AS ResolucaoMesAnt")
        stConsultaMapaOrcamento.AppendLine("            ON  MapaOrcamentoAtualizado.NumMpprj_moa = ResolucaoMesAnt.NumMpprj_moa ")
        stConsultaMapaOrcamento.AppendLine("            AND MapaOrcamentoAtualizado.DataSaldo_moa = ResolucaoMesAnt.DataSaldo_moa")
        stConsultaMapaOrcamento.AppendLine("LEFT JOIN ( ")
        ' FracaoIdealTotal_unid sums every unit's ideal fraction per project and saldo date, sold
        ' or not. Months without MapaCustoIncorrido rows return 0 through the ISNULL in the
        ' SELECT.
        stConsultaMapaOrcamento.AppendLine("                SELECT NumMpprj_mci, DataSaldo_mci, SUM(FracaoIdealUnid_mci) AS FracaoIdealTotal_unid")
        stConsultaMapaOrcamento.AppendLine("                FROM MapaCustoIncorrido")
        stConsultaMapaOrcamento.AppendLine("                WHERE  MapaCustoIncorrido.NumMpprj_mci IN (  " + numProjetos + " )")
        stConsultaMapaOrcamento.AppendLine("                GROUP BY NumMpprj_mci, DataSaldo_mci")
        stConsultaMapaOrcamento.AppendLine("         ) AS MapaUnidade")
        stConsultaMapaOrcamento.AppendLine("           ON MapaOrcamentoAtualizado.NumMpprj_moa = MapaUnidade.NumMpprj_mci")
        stConsultaMapaOrcamento.AppendLine("           AND MapaOrcamentoAtualizado.DataSaldo_moa = MapaUnidade.DataSaldo_mci")

        ' SELECT INTO creates #FracaoIdealVendido, holding, per project and saldo date, the ideal
        ' fraction of the units counted as sold at that date.
        stConsultaFracaoIdealVendidos.AppendLine("      SELECT * INTO #FracaoIdealVendido FROM (")
        stConsultaFracaoIdealVendidos.AppendLine("   SELECT NumMpprj_mci, DataSaldo_mci, ")
        stConsultaFracaoIdealVendidos.AppendLine("      SUM(CASE WHEN StatusVenda.CodPerson_Itr IS NULL ")
        ' Units with no matching sale count only when StatusUnid_mci is 10. Units with a match
        ' count unless the grouped cancel month is on or before the saldo date, or the sale month
        ' is after it.
        stConsultaFracaoIdealVendidos.AppendLine("             THEN CASE WHEN StatusUnid_mci = 10 THEN FracaoIdealUnid_mci  ELSE 0 END")
        stConsultaFracaoIdealVendidos.AppendLine("             ELSE CASE WHEN (ISNULL(DataCancel, 0) <= DataSaldo_mci)  OR  (DataVen >  DataSaldo_mci) THEN 0 ELSE FracaoIdealUnid_mci END")
        stConsultaFracaoIdealVendidos.AppendLine("          END) AS FracaoIdealVendido_unid ")
        stConsultaFracaoIdealVendidos.AppendLine("   FROM MapaCustoIncorrido")
        stConsultaFracaoIdealVendidos.AppendLine("   LEFT JOIN ( ")
        ' Groups sale rows by company, obra, unit and sale month, keeping the highest sale number
        ' and the latest cancel month. Because of the 99991231 marker, a group with any
        ' uncancelled row is treated as uncancelled.
        stConsultaFracaoIdealVendidos.AppendLine("      SELECT Empresa_vrec, Obra_VRec, MAX(Num_VRec) AS NumVenda, CodPerson_Itr, Produto_Itr, MAX(DataCancelAgrupar) AS DataCancel, DataVen")
        stConsultaFracaoIdealVendidos.AppendLine("      FROM (")
        stConsultaFracaoIdealVendidos.AppendLine("        SELECT VendasRecebidas.Empresa_vrec, VendasRecebidas.Obra_VRec, VendasRecebidas.Num_VRec, ItensRecebidas.CodPerson_Itr, Produto_Itr,")
        ' Dates are truncated to the first of their month by building the number (year*100 +
        ' month)*100 + 1, an eight-digit yyyymm01 value, and converting its text back to DATETIME;
        ' for month 7 of year Y this gives Y0701. A null date stays null.
        stConsultaFracaoIdealVendidos.AppendLine("           CONVERT(DATETIME,CAST((YEAR(VendasRecebidas.Data_VRec) * 100 + MONTH(VendasRecebidas.Data_VRec)) * 100 + 1 AS VARCHAR), 101) AS DataVen,")
        stConsultaFracaoIdealVendidos.AppendLine("           CONVERT(DATETIME,CAST((YEAR(VendasRecebidas.DataCancel_Vrec) * 100 + MONTH(VendasRecebidas.DataCancel_Vrec)) * 100 + 1 AS VARCHAR), 101) AS DataCancel,")
        ' A null cancel date becomes 99991231, so MAX and the later comparisons never treat that
        ' sale as cancelled. DataCancel in the previous line stays null for those rows.
        stConsultaFracaoIdealVendidos.AppendLine("           CONVERT(DATETIME,CAST((CASE WHEN ISNULL(DataCancel_Vrec, 0) = 0 THEN 99991231 ELSE (YEAR(VendasRecebidas.DataCancel_Vrec) * 100 + MONTH(VendasRecebidas.DataCancel_Vrec)) * 100 + 1 END) AS VARCHAR), 101) AS DataCancelAgrupar")
        stConsultaFracaoIdealVendidos.AppendLine("        FROM VendasRecebidas")
        stConsultaFracaoIdealVendidos.AppendLine("        INNER JOIN ItensRecebidas")
        stConsultaFracaoIdealVendidos.AppendLine("           ON VendasRecebidas.Empresa_vrec = ItensRecebidas.Empresa_itr")
        stConsultaFracaoIdealVendidos.AppendLine("           AND VendasRecebidas.Num_VRec = ItensRecebidas.NumVend_Itr")
        stConsultaFracaoIdealVendidos.AppendLine("           AND VendasRecebidas.Obra_VRec = ItensRecebidas.Obra_Itr")
        stConsultaFracaoIdealVendidos.AppendLine("        INNER JOIN MapaObra")
        stConsultaFracaoIdealVendidos.AppendLine("           ON VendasRecebidas.Empresa_vrec = MapaObra.Empresa_mpobr")
        stConsultaFracaoIdealVendidos.AppendLine("           AND VendasRecebidas.Obra_VRec = MapaObra.Obra_mpobr")
        stConsultaFracaoIdealVendidos.AppendLine("           AND MapaObra.NumMpj_mpobr IN (  " + numProjetos + " )")
        stConsultaFracaoIdealVendidos.AppendLine("           AND MapaObra.Tipo_mpobr IN (0,2)")
        stConsultaFracaoIdealVendidos.AppendLine("        WHERE ItensRecebidas.CodPerson_Itr > -1")
        ' UNION ALL takes its column names from the first SELECT, so rows from Vendas and
        ' ItensVenda are also read later as Empresa_vrec, Obra_VRec, CodPerson_Itr and
        ' Produto_Itr.
        stConsultaFracaoIdealVendidos.AppendLine("        UNION ALL")
        stConsultaFracaoIdealVendidos.AppendLine("        SELECT Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven, ItensVenda.CodPerson_Itv, ItensVenda.Produto_Itv,")
        stConsultaFracaoIdealVendidos.AppendLine("           CONVERT(DATETIME,CAST((YEAR(Vendas.Data_Ven) * 100 + MONTH(Vendas.Data_Ven)) * 100 + 1 AS VARCHAR), 101) AS DataVen,")
        stConsultaFracaoIdealVendidos.AppendLine("           CONVERT(DATETIME,CAST((YEAR(Vendas.DataCancel_Ven) * 100 + MONTH(Vendas.DataCancel_Ven)) * 100 + 1 AS VARCHAR), 101) AS DataCancel, ")
        stConsultaFracaoIdealVendidos.AppendLine("           CONVERT(DATETIME,CAST((CASE WHEN ISNULL(DataCancel_Ven, 0) = 0 THEN 99991231 ELSE (YEAR(Vendas.DataCancel_Ven) * 100 + MONTH(Vendas.DataCancel_Ven)) * 100 + 1 END) AS VARCHAR), 101) AS DataCancelAgrupar")
        stConsultaFracaoIdealVendidos.AppendLine("        FROM Vendas")
        stConsultaFracaoIdealVendidos.AppendLine("        INNER JOIN ItensVenda")
        stConsultaFracaoIdealVendidos.AppendLine("           ON Vendas.Empresa_ven = ItensVenda.Empresa_itv")
        stConsultaFracaoIdealVendidos.AppendLine("           AND Vendas.Obra_Ven = ItensVenda.Obra_Itv")
        stConsultaFracaoIdealVendidos.AppendLine("           AND Vendas.Num_Ven = ItensVenda.NumVend_Itv")
        stConsultaFracaoIdealVendidos.AppendLine("         INNER JOIN MapaObra")
        stConsultaFracaoIdealVendidos.AppendLine("         ON Vendas.Empresa_ven = MapaObra.Empresa_mpobr")
        stConsultaFracaoIdealVendidos.AppendLine("         AND Vendas.Obra_Ven = MapaObra.Obra_mpobr")
        stConsultaFracaoIdealVendidos.AppendLine("         AND MapaObra.NumMpj_mpobr IN (  " + numProjetos + " )")
        stConsultaFracaoIdealVendidos.AppendLine("         AND MapaObra.Tipo_mpobr IN (0,2)")
        stConsultaFracaoIdealVendidos.AppendLine("      WHERE ItensVenda.CodPerson_Itv > -1")

        stConsultaFracaoIdealVendidos.AppendLine("      ) AS VENDAS")
        stConsultaFracaoIdealVendidos.AppendLine("      INNER JOIN MapaCustoIncorrido")
        stConsultaFracaoIdealVendidos.AppendLine("         ON VENDAS.Empresa_vrec = MapaCustoIncorrido.Empresa_mci")
        stConsultaFracaoIdealVendidos.AppendLine("         AND VENDAS.Produto_Itr = MapaCustoIncorrido.ProdUnid_mci")
        stConsultaFracaoIdealVendidos.AppendLine("         AND VENDAS.CodPerson_Itr = MapaCustoIncorrido.NumPerUnid_mci")
        ' Keeps a sale row for a unit month only when the saldo date falls between the sale month
        ' and the cancel month, both inclusive, or when the sale is uncancelled and began by then.
        ' This WHERE reads the ungrouped DataCancel, which is null for uncancelled sales.
        stConsultaFracaoIdealVendidos.AppendLine("      WHERE ((DataSaldo_mci BETWEEN DataVen AND DataCancel)")
        stConsultaFracaoIdealVendidos.AppendLine("              OR (DataVen <= DataSaldo_mci AND DataCancel Is NULL))")

        stConsultaFracaoIdealVendidos.AppendLine("      GROUP BY Empresa_vrec, Obra_VRec, CodPerson_Itr, Produto_Itr, DataVen")
        stConsultaFracaoIdealVendidos.AppendLine("   ) As StatusVenda")
        stConsultaFracaoIdealVendidos.AppendLine("      ON  MapaCustoIncorrido.Empresa_mci = StatusVenda.Empresa_vrec")
        stConsultaFracaoIdealVendidos.AppendLine("      AND MapaCustoIncorrido.ProdUnid_mci = StatusVenda.Produto_Itr")
        stConsultaFracaoIdealVendidos.AppendLine("      AND MapaCustoIncorrido.NumPerUnid_mci = StatusVenda.CodPerson_Itr")
        stConsultaFracaoIdealVendidos.AppendLine("   WHERE  MapaCustoIncorrido.NumMpprj_mci IN (  " + numProjetos + " )")
        stConsultaFracaoIdealVendidos.AppendLine("   GROUP BY NumMpprj_mci, DataSaldo_mci")
        stConsultaFracaoIdealVendidos.AppendLine(") As FracaoIdealVendido")

        Try
            ' Drops any #FracaoIdealVendido left by an earlier call on the same connection. When
            ' none exists the DROP fails and the error is ignored, so the SELECT INTO below can
            ' create the table afresh.
            Conexao.ExecuteSql("DROP TABLE #FracaoIdealVendido", Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
        Catch
        End Try

        ' Creates and fills the temp table now; the text returned later only joins it, so that
        ' text has to run in the session that ran this statement.
        Conexao.ExecuteSql(stConsultaFracaoIdealVendidos.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        ' The LEFT JOIN keeps project months without sold units, and the ISNULL in the SELECT
        ' turns their fraction into 0.
        stConsultaMapaOrcamento.AppendLine("   LEFT JOIN #FracaoIdealVendido As FracaoIdealVendido ")
        stConsultaMapaOrcamento.AppendLine("   ON MapaOrcamentoAtualizado.NumMpprj_moa = FracaoIdealVendido.NumMpprj_mci")
        stConsultaMapaOrcamento.AppendLine("   AND MapaOrcamentoAtualizado.DataSaldo_moa = FracaoIdealVendido.DataSaldo_mci")

        ' Restricts the whole query to the normalized project list, the same list that filters the
        ' fraction subqueries.
        stConsultaMapaOrcamento.AppendLine("WHERE MapaOrcamentoAtualizado.NumMpprj_moa IN ( " + numProjetos + " )")

        ' Wrapping the query lets the ORDER BY sort the finished rows by project and saldo date.
        MontaConsultaOrcamentoAtualizado = "SELECT * FROM (" & stConsultaMapaOrcamento.ToString & ") AS MapaOrcamentoAtualizado ORDER BY NumMpprj_moa, DataSaldo_moa"

    End Function

    ''' <summary>
    ''' Validates a comma-separated list of integers and rebuilds it with invariant formatting, so
    ''' only digits, signs, commas and spaces reach the SQL. " 07 ,5" becomes "7, 5", while "3,,5"
    ''' or "3,x" throws ArgumentException because the empty or non-numeric part fails to parse.
    ''' Null, empty or whitespace input is returned exactly as it came.
    ''' </summary>
    Private Shared Function FormatarListaNumerica(valores As String) As String
        If String.IsNullOrWhiteSpace(valores) Then Return valores

        Dim numeros As New List(Of String)
        For Each parte As String In valores.Split(","c)
            Dim numero As Long
            If Not Long.TryParse(parte.Trim(), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, numero) Then
                Throw New ArgumentException("Lista de números inválida.", NameOf(valores))
            End If
            numeros.Add(numero.ToString(Globalization.CultureInfo.InvariantCulture))
        Next

        Return String.Join(", ", numeros)
    End Function

    ''' <summary>
    ''' Returns the resolution query for one project and saldo date: one row per person, company,
    ''' unit and sale, with opening and closing balances, revenue figures, AVP and its change since
    ''' the previous stored month, ordered by person, company, unit and person number. With
    ''' limpaGrid it returns a no-row query that lists the same columns, except AvpDiferido.
    ''' </summary>
    Public Function MontaConsultaResolucao963(numProjeto As Integer, dtSaldo As String, limpaGrid As Boolean) As String
        Dim stConsultaResolucao As New System.Text.StringBuilder

        If limpaGrid Then
            ' Name and computed columns that would need joins are written as string literals, so
            ' the query runs on MapaResolucao alone; WHERE 1 = 0 returns no rows.
            stConsultaResolucao.AppendLine("SELECT CodPes_mpr, 'nome_pes', Empresa_mpr, Obra_mpr, NumVend_mpr, ProdUnid_mpr, NumPerUnid_mpr, 'Identificador_unid',")
            stConsultaResolucao.AppendLine("   ValIniAdiantCli_mpr, ValIniCliente_mpr, ValiniReceitaContrato_mpr, ValSaldoIniRecCorrMes_mpr,")
            stConsultaResolucao.AppendLine("   'ReceitaContratoTotal', ValRecContrAcum_mpr, ValRecContrAcumDistrato_mpr, ValRecContrMes_mpr,")
            stConsultaResolucao.AppendLine("   'ReceitaContratoPeriodo', ValDistrato_mpr, ValRecebeMes_mpr, ValRecebeAcum_mpr, ValFimAdiantCli_mpr,")
            stConsultaResolucao.AppendLine("   ValFimCliente_mpr, ValAVP_mpr, ValFimAdiantCliMes_mpr, ValFimClienteMes_mpr, ")
            stConsultaResolucao.AppendLine("   ValFimClienteMesPrincipal_mpr, ValFimClienteMesJuros_mpr, ValFimClienteMesCorrecao_mpr,")
            stConsultaResolucao.AppendLine("   ValFimClienteMesTaxaBoleto_mpr, ValFimClienteMesAcrescimo_mpr, ValFimClienteMesDescontoCusta_mpr, ValFimClienteMesJurosAtraso_mpr, ")
            stConsultaResolucao.AppendLine("   ValFimClienteMesMulta_mpr, ValFimClienteMesCorrecaoAtraso_mpr, ValFimClienteMesDesconto_mpr, ValFimClienteMesDescontoCondicional_mpr, ")
            stConsultaResolucao.AppendLine("   ISNULL(ValFimClienteMesLongo_mpr,0) AS ValFimClienteMesLongo_mpr, ValFimClienteMesPrincipalLongo_mpr,")
            stConsultaResolucao.AppendLine("   ValFimClienteMesJurosLongo_mpr, ValFimClienteMesCorrecaoLongo_mpr, ValAjusteRecebimento_mpr, ")
            stConsultaResolucao.AppendLine("   ValFimClienteMesTaxaBoletoLongo_mpr, ValFimClienteMesAcrescimoLongo_mpr, ValFimClienteMesDescontoCustaLongo_mpr,  ")
            stConsultaResolucao.AppendLine("   ValFimClienteMesJurosAtrasoLongo_mpr, ValFimClienteMesMultaLongo_mpr, ValFimClienteMesCorrecaoAtrasoLongo_mpr,  ValFimClienteCurto_mpr, ValFimClienteLongo_mpr, ")
            stConsultaResolucao.AppendLine("   ValFimClienteMesDescontoLongo_mpr,  ValFimClienteMesDescontoCondicionalLongo_mpr, TipoReconhecimentoReceita_mpr, DataReconhecimentoReceita_mpr, ValEstornoRecebAcumDistrato_mpr")
            stConsultaResolucao.AppendLine("FROM MapaResolucao")

            stConsultaResolucao.AppendLine("WHERE 1 = 0")

            MontaConsultaResolucao963 = stConsultaResolucao.ToString
        Else
            stConsultaResolucao.AppendLine("SELECT CodPes_mpr, nome_pes, MapaResolucao.Empresa_mpr, MapaResolucao.Obra_mpr, MapaResolucao.NumVend_mpr, MapaResolucao.ProdUnid_mpr, MapaResolucao.NumPerUnid_mpr, Identificador_unid,")
            stConsultaResolucao.AppendLine("   ValIniAdiantCli_mpr, ValIniCliente_mpr, ValiniReceitaContrato_mpr, ValSaldoIniRecCorrMes_mpr,")
            ' ReceitaContratoTotal is the opening contract revenue plus the opening corrected
            ' month balance, for example 300 + 20 = 320.
            stConsultaResolucao.AppendLine("   (ValiniReceitaContrato_mpr + ValSaldoIniRecCorrMes_mpr) AS ReceitaContratoTotal,")
            stConsultaResolucao.AppendLine("   ValRecContrAcum_mpr, ValRecContrAcumDistrato_mpr, ValRecContrMes_mpr, ")
            ' ReceitaContratoPeriodo is the absolute difference between accumulated revenue and
            ' that opening total: 500 accumulated against 320 gives 180, and 250 against 320 gives
            ' 70.
            stConsultaResolucao.AppendLine("   ABS((ValRecContrAcum_mpr - (ValiniReceitaContrato_mpr + ValSaldoIniRecCorrMes_mpr))) AS ReceitaContratoPeriodo,")
            ' AvpDiferido is this month's AVP minus the AVP of the previous stored row: 1200
            ' against 1000 gives 200, and without an earlier row it equals the full AVP.
            stConsultaResolucao.AppendLine("   ValDistrato_mpr, ValRecebeMes_mpr, ValRecebeAcum_mpr, ValFimAdiantCli_mpr, ValFimCliente_mpr, ValAVP_mpr, (ISNULL(ValAVP_mpr,0) - ISNULL(AvpMesAnterior,0) ) As AvpDiferido , ValFimAdiantCliMes_mpr, ")
            stConsultaResolucao.AppendLine("   ValFimClienteMes_mpr, ValFimClienteMesPrincipal_mpr, ValFimClienteMesJuros_mpr, ValFimClienteMesCorrecao_mpr,")
            stConsultaResolucao.AppendLine("   ValFimClienteMesTaxaBoleto_mpr, ValFimClienteMesAcrescimo_mpr, ValFimClienteMesDescontoCusta_mpr, ValFimClienteMesJurosAtraso_mpr, ")
            stConsultaResolucao.AppendLine("   ValFimClienteMesMulta_mpr, ValFimClienteMesCorrecaoAtraso_mpr, ValFimClienteMesDesconto_mpr, ValFimClienteMesDescontoCondicional_mpr, ")
            stConsultaResolucao.AppendLine("   ISNULL(ValFimClienteMesLongo_mpr,0) AS ValFimClienteMesLongo_mpr, ValFimClienteMesPrincipalLongo_mpr,")
            stConsultaResolucao.AppendLine("   ValFimClienteMesJurosLongo_mpr, ValFimClienteMesCorrecaoLongo_mpr, ValAjusteRecebimento_mpr, ")
            stConsultaResolucao.AppendLine("   ValFimClienteMesTaxaBoletoLongo_mpr, ValFimClienteMesAcrescimoLongo_mpr, ValFimClienteMesDescontoCustaLongo_mpr, ")
            stConsultaResolucao.AppendLine("   ValFimClienteMesJurosAtrasoLongo_mpr, ValFimClienteMesMultaLongo_mpr, ValFimClienteMesCorrecaoAtrasoLongo_mpr, ValFimClienteCurto_mpr, ValFimClienteLongo_mpr, ")
            stConsultaResolucao.AppendLine("   ValFimClienteMesDescontoLongo_mpr,  ValFimClienteMesDescontoCondicionalLongo_mpr, TipoReconhecimentoReceita_mpr, DataReconhecimentoReceita_mpr, ValEstornoRecebAcumDistrato_mpr")
            stConsultaResolucao.AppendLine("FROM MapaResolucao")

            stConsultaResolucao.AppendLine("INNER JOIN UnidadePer")
            stConsultaResolucao.AppendLine("   ON MapaResolucao.Empresa_mpr = UnidadePer.Empresa_unid")
            stConsultaResolucao.AppendLine("   AND MapaResolucao.ProdUnid_mpr  = UnidadePer.Prod_unid")
            stConsultaResolucao.AppendLine("   AND MapaResolucao.NumPerUnid_mpr = UnidadePer.NumPer_unid")

            stConsultaResolucao.AppendLine("INNER JOIN Pessoas")
            stConsultaResolucao.AppendLine("   ON MapaResolucao.CodPes_mpr = Pessoas.cod_pes")

            stConsultaResolucao.AppendLine("LEFT JOIN (")
            ' The previous row is the one at the latest saldo date strictly before dtSaldo for the
            ' same company, project, unit and person, so a gap of several months still finds the
            ' last stored month. The join then also requires the same sale and obra.
            stConsultaResolucao.AppendLine("           SELECT Empresa_mpr , NumMpprj_mpr, ProdUnid_mpr, NumPerUnid_mpr, Obra_mpr, NumVend_mpr, ISNULL(ValAVP_mpr,0) AS AvpMesAnterior ")
            stConsultaResolucao.AppendLine("           FROM MapaResolucao ")
            stConsultaResolucao.AppendLine("           WHERE DataSaldo_mpr = (")
            stConsultaResolucao.AppendLine("                                  SELECT MAX(DataSaldo_mpr) AS Data")
            stConsultaResolucao.AppendLine("                                  FROM MapaResolucao AS MP")
            stConsultaResolucao.AppendLine("                                  WHERE MP.Empresa_mpr = MapaResolucao.Empresa_mpr")
            stConsultaResolucao.AppendLine("                                     AND MP.NumMpprj_mpr = MapaResolucao.NumMpprj_mpr")
            stConsultaResolucao.AppendLine("                                     AND MP.ProdUnid_mpr = MapaResolucao.ProdUnid_mpr")
            stConsultaResolucao.AppendLine("                                     AND MP.NumPerUnid_mpr = MapaResolucao.NumPerUnid_mpr")
            ' dtSaldo is a string converted with CDate, which parses according to the current
            ' culture, so the text passed in must be a date that culture reads correctly.
            stConsultaResolucao.AppendLine("                                     AND MP.DataSaldo_mpr < " & FormatarDataBD(CDate(dtSaldo), False))
            stConsultaResolucao.AppendLine("                                 )")
            stConsultaResolucao.AppendLine("          ) AS ResolucaoMesAnt")
            stConsultaResolucao.AppendLine("             ON  MapaResolucao.Empresa_mpr = ResolucaoMesAnt.Empresa_mpr")
            stConsultaResolucao.AppendLine("             AND MapaResolucao.NumMpprj_mpr  = ResolucaoMesAnt.NumMpprj_mpr")
            stConsultaResolucao.AppendLine("             AND MapaResolucao.ProdUnid_mpr = ResolucaoMesAnt.ProdUnid_mpr")
            stConsultaResolucao.AppendLine("             AND MapaResolucao.NumPerUnid_mpr = ResolucaoMesAnt.NumPerUnid_mpr ")
            stConsultaResolucao.AppendLine("             AND MapaResolucao.NumVend_mpr = ResolucaoMesAnt.NumVend_mpr ")
            stConsultaResolucao.AppendLine("             AND MapaResolucao.Obra_mpr = ResolucaoMesAnt.Obra_mpr ")

            stConsultaResolucao.AppendLine("WHERE  MapaResolucao.NumMpprj_mpr = " & numProjeto)
            stConsultaResolucao.AppendLine("   AND MapaResolucao.DataSaldo_mpr = " & FormatarDataBD(CDate(dtSaldo), False))

            ' Ordering is applied to the wrapped query.
            MontaConsultaResolucao963 = "SELECT * FROM (" & stConsultaResolucao.ToString & ") AS MapaResolucao ORDER BY CodPes_mpr, Empresa_mpr, ProdUnid_mpr, NumPerUnid_mpr"

        End If

    End Function

    ''' <summary>
    ''' Returns the configuration query chosen by tipo. Tipo 0 lists the projects visible to
    ''' usrLogin; 1 and 2 list the obras linked to a project; 3 and 4 its CAP entries; 5 its budget
    ''' rows; 6 the PIS and COFINS detail of one budget item. Any other tipo returns an empty
    ''' string, because no Case matches and the builder stays empty.
    ''' </summary>
    Public Function MontaConsultaMapaImobConfig(tipo As Byte, usrLogin As String, Optional numEmpresa As String = "",
                                                Optional numProjeto As Integer = 0, Optional dtInicio As Date = Nothing,
                                                Optional dtFim As Date = Nothing, Optional numItemOrca As Integer = 0) As String
        Dim stConsulta As New System.Text.StringBuilder

        ' Both optional dates pass through ConverterDataNulaVb6ParaNet before they are compared
        ' with Nothing below, so whether the creation-date filter applies depends on what that
        ' helper returns for an unset date.
        dtInicio = ConverterDataNulaVb6ParaNet(dtInicio)
        dtFim = ConverterDataNulaVb6ParaNet(dtFim)

        Try
            ' This runs for every tipo, so a malformed numEmpresa throws ArgumentException even
            ' for tipos that never use it. A blank value stays blank, and the company filter of
            ' tipo 0 is then skipped.
            numEmpresa = FormatarListaNumerica(numEmpresa)

            Select Case tipo
                Case 0
                    ' Tipo 0 returns each project's parameters, rates, flags converted to TINYINT
                    ' and CAP settings, limited to companies in which the user has an obra with an
                    ' allowed status.
                    stConsulta.AppendLine("SELECT Num_mpprj, Empresa_mpprj, Desc_emp, Descr_mpprj, DataCad_mpprj, UsrCad_mpprj, Anexos_mpprj,")

                    stConsulta.AppendLine("   CorrigirCustoOrcado_mpprj, CodIdx_mpprj, RetroagirIdx_mpprj, PorcProvManutencao_mpprj,")
                    stConsulta.AppendLine("   PorcBaseIRPJ_mpprj, PorcAliqIRPJ_mpprj, ValLimiteAdicIRPJ_mpprj, PorcAliqAdicIRPJ_mpprj,")
                    stConsulta.AppendLine("   PorcBaseCSLL_mpprj, PorcAliqCSLL_mpprj, PorcAliqPIS_mpprj, PorcAliqCOFINS_mpprj, ValLimiteMajoracao_mpprj, PorcMajoracao_mpprj, CapTotRecContrPeriodo_mpprj, CapTotRecContrPeriodoJuros_mpprj, CapTotRecContrPeriodoCorrecao_mpprj, ")
                    stConsulta.AppendLine("   CapTotRecContrPeriodoTaxaBoleto_mpprj, CapTotRecContrPeriodoAcrescimo_mpprj, CapTotRecContrPeriodoDescontoCusta_mpprj, CapTotRecContrPeriodoJurosAtraso_mpprj, ")
                    stConsulta.AppendLine("   CapTotRecContrPeriodoMulta_mpprj, CapTotRecContrPeriodoCorrecaoAtraso_mpprj, CapTotRecContrPeriodoDescontoRecebido_mpprj, CapTotRecContrPeriodoDescontoCondicional_mpprj, ")
                    stConsulta.AppendLine("   CapTotClienteResolucao_mpprj, CapTotClienteResolucaoJuros_mpprj, CapTotClienteResolucaoCorrecao_mpprj, CapTotClienteResolucaoTaxaBoleto_mpprj, CapTotClienteResolucaoAcrescimo_mpprj, ")
                    stConsulta.AppendLine("   CapTotClienteResolucaoDescontoCusta_mpprj, CapTotClienteResolucaoJurosAtraso_mpprj, CapTotClienteResolucaoMulta_mpprj, CapTotClienteResolucaoCorrecaoAtraso_mpprj, ")
                    stConsulta.AppendLine("   CapTotClienteResolucaoDescontoRecebido_mpprj, CapTotClienteResolucaoDescontoCondicional_mpprj,")

                    stConsulta.AppendLine("   CapTotClienteResolucaoLongo_mpprj, CapTotClienteResolucaoLongoJuros_mpprj, CapTotClienteResolucaoLongoCorrecao_mpprj, ")
                    stConsulta.AppendLine("   CapTotClienteResolucaoLongoTaxaBoleto_mpprj, CapTotClienteResolucaoLongoAcrescimo_mpprj, CapTotClienteResolucaoLongoDescontoCusta_mpprj, CapTotClienteResolucaoLongoJurosAtraso_mpprj, ")
                    stConsulta.AppendLine("   CapTotClienteResolucaoLongoMulta_mpprj, CapTotClienteResolucaoLongoCorrecaoAtraso_mpprj, CapTotClienteResolucaoLongoDescontoRecebido_mpprj,CapTotClienteResolucaoLongoDescontoCondicional_mpprj,")
                    stConsulta.AppendLine("   CapTotDistrato_mpprj, CapAdiantCliente_mpprj, CapTotAVP_mpprj, CapCustoIncorrAprop_mpprj, CapDespComisResult_mpprj, CapProvManut_mpprj, CapProvMntApropriada_mpprj,")

                    stConsulta.AppendLine("   CapCustoIncorridoEstorno_mpprj, CapPermutaBaixa_mpprj, CapPISCurtoPrazo_mpprj, CapCOFINSCurtoPrazo_mpprj, CapIrpjCurtoPrazo_mpprj,")
                    stConsulta.AppendLine("   CapCSLLCurtoPrazo_mpprj, CAST(CalculoAVPpeloPOC_mpprj AS TINYINT) AS CalculoAVPpeloPOC_mpprj, ")
                    stConsulta.AppendLine("   ObraFiscal_mpprj, CAST(UsarControleFinanceiro_mpprj AS TINYiNT) AS UsarControleFinanceiro_mpprj,")

                    stConsulta.AppendLine("   CAST(TerrenoNaDataDeLancamento_mpprj AS TINYINT) AS TerrenoNaDataDeLancamento_mpprj, CAST(TipoProvisaoMntCustoIncorrido_mpprj AS TINYINT) AS TipoProvisaoMntCustoIncorrido_mpprj, ")
                    stConsulta.AppendLine("   CAST(TerrenoNoCalculoManutencao_mpprj AS TINYINT) AS TerrenoNoCalculoManutencao_mpprj, CAST(ProcessoNaoProvisionadoPelaDataPgto_mpprj AS TINYINT) AS ProcessoNaoProvisionadoPelaDataPgto_mpprj, ")
                    stConsulta.AppendLine("   CAST(ConsiderarCapDescAcres_mpprj AS TINYINT) AS ConsiderarCapDescAcres_mpprj, DataDeposito_mpprj, ")
                    stConsulta.AppendLine("   CAST(ConsiderarConfigReceitaApuracao_mpprj AS TINYINT) AS ConsiderarConfigReceitaApuracao_mpprj, CAST(NaoConsiderarUnidadeFracaoIdealZerada_mpprj AS TINYINT) AS NaoConsiderarUnidadeFracaoIdealZerada_mpprj, CAST(ConsiderarCurvaDeObra_mpprj AS TINYINT) AS ConsiderarCurvaDeObra_mpprj,")
                    stConsulta.AppendLine("   CAST(UtilizarConfigRETVenda_mpprj AS TINYINT) AS UtilizarConfigRETVenda_mpprj, NumRet_mpprj, CAST(TipoReconhecimentoReceita_mpprj AS TINYINT) AS TipoReconhecimentoReceita_mpprj, ")
                    stConsulta.AppendLine("   TipoRegraCurtoLongoPrazo_mpprj, UsaObraFiscalProcessoPgto_mpprj, CapIRPJLongoPrazo_mpprj, CapCSLLLongoPrazo_mpprj, CapPISLongoPrazo_mpprj, CapCOFINSLongoPrazo_mpprj, CapIRPJAdiantamentoClientes_mpprj, ")
                    stConsulta.AppendLine("   CapCSLLAdiantamentoClientes_mpprj, CapPISAdiantamentoClientes_mpprj, CapCOFINSAdiantamentoClientes_mpprj, CapEstornoRecebAcumMesDistrato_mpprj ")

                    stConsulta.AppendLine(" FROM MapaProjeto")

                    ' The INNER JOIN with fn_RetornaCapsMapaProjeto(0) keeps only the projects
                    ' that the function returns for that argument.
                    stConsulta.AppendLine(" INNER JOIN fn_RetornaCapsMapaProjeto(0) AS CapsMapaProjeto")
                    stConsulta.AppendLine("    ON Num_mpprj = NumeroProjeto")

                    ' ObrUsr is joined on the company only and then to each obra, so a project
                    ' appears once per visible obra of its company; the GROUP BY below collapses
                    ' those duplicates.
                    stConsulta.AppendLine(" INNER JOIN ObrUsr ON MapaProjeto.Empresa_mpprj = ObrUsr.emp_uo")
                    stConsulta.AppendLine(" INNER JOIN Obras ON ObrUsr.obr_uo = Obras.cod_obr")
                    stConsulta.AppendLine(" AND ObrUsr.Emp_uo = Obras.Empresa_obr")

                    stConsulta.AppendLine(" INNER JOIN Empresas ON Empresas.Codigo_emp = MapaProjeto.Empresa_mpprj")

                    ' Single quotes in the login are doubled so the value stays a single SQL
                    ' string literal.
                    stConsulta.AppendLine(" WHERE ObrUsr.usr_uo = '" & Replace(usrLogin, "'", "''") & "'")
                    ' Only obras with status below 1 or equal to 3 give the user visibility of
                    ' their company's projects.
                    stConsulta.AppendLine(" AND (Obras.status_obr < 1 OR Obras.status_obr = 3)")
                    ' A blank numEmpresa means all companies; otherwise the normalized list goes
                    ' into the IN clause.
                    If numEmpresa <> "" Then
                        stConsulta.AppendLine(" AND Empresa_mpprj IN (" & numEmpresa & ")")
                    End If
                    ' The creation-date filter applies only when both ends are set, and BETWEEN
                    ' includes both ends.
                    If dtInicio <> Nothing AndAlso dtFim <> Nothing Then
                        stConsulta.AppendLine(" AND DataCad_mpprj BETWEEN " & FormatarDataBD(dtInicio, False) & " AND " & FormatarDataBD(dtFim, False))
                    End If

                    ' Every plain column of the SELECT list must be repeated here for the grouping
                    ' to be valid, so a column added above has to be added here too.
                    stConsulta.AppendLine(" GROUP BY Num_mpprj, Empresa_mpprj, Desc_emp, Descr_mpprj, DataCad_mpprj, UsrCad_mpprj, Anexos_mpprj,")
                    stConsulta.AppendLine("   CorrigirCustoOrcado_mpprj, CodIdx_mpprj, RetroagirIdx_mpprj, PorcProvManutencao_mpprj,")
                    stConsulta.AppendLine("   PorcBaseIRPJ_mpprj, PorcBaseCSLL_mpprj, PorcAliqIRPJ_mpprj, PorcAliqCSLL_mpprj, PorcAliqPIS_mpprj, PorcAliqCOFINS_mpprj, ValLimiteMajoracao_mpprj, PorcMajoracao_mpprj,")
                    stConsulta.AppendLine("   ValLimiteAdicIRPJ_mpprj, PorcAliqAdicIRPJ_mpprj, CapTotRecContrPeriodo_mpprj, CapTotRecContrPeriodoJuros_mpprj, CapTotRecContrPeriodoCorrecao_mpprj, ")
                    stConsulta.AppendLine("   CapTotRecContrPeriodoTaxaBoleto_mpprj, CapTotRecContrPeriodoAcrescimo_mpprj, CapTotRecContrPeriodoDescontoCusta_mpprj, CapTotRecContrPeriodoJurosAtraso_mpprj,")
                    stConsulta.AppendLine("   CapTotRecContrPeriodoMulta_mpprj, CapTotRecContrPeriodoCorrecaoAtraso_mpprj, CapTotRecContrPeriodoDescontoRecebido_mpprj, CapTotRecContrPeriodoDescontoCondicional_mpprj, ")
                    stConsulta.AppendLine("   CapTotClienteResolucao_mpprj, CapTotClienteResolucaoCorrecao_mpprj, CapTotClienteResolucaoJuros_mpprj, CapTotClienteResolucaoTaxaBoleto_mpprj, CapTotClienteResolucaoAcrescimo_mpprj, CapTotClienteResolucaoDescontoCusta_mpprj, CapTotClienteResolucaoJurosAtraso_mpprj, ")
                    stConsulta.AppendLine("   CapTotClienteResolucaoMulta_mpprj, CapTotClienteResolucaoCorrecaoAtraso_mpprj, CapTotClienteResolucaoDescontoRecebido_mpprj, CapTotClienteResolucaoDescontoCondicional_mpprj, CapTotClienteResolucaoLongoTaxaBoleto_mpprj, CapTotClienteResolucaoLongoAcrescimo_mpprj, CapTotClienteResolucaoLongoDescontoCusta_mpprj, ")
                    stConsulta.AppendLine("   CapTotClienteResolucaoLongoJurosAtraso_mpprj, CapTotClienteResolucaoLongoMulta_mpprj, CapTotClienteResolucaoLongoCorrecaoAtraso_mpprj, CapTotClienteResolucaoLongoDescontoRecebido_mpprj, CapTotClienteResolucaoLongoDescontoCondicional_mpprj, ")
                    stConsulta.AppendLine("   CapAdiantCliente_mpprj, CapTotAVP_mpprj, CapTotDistrato_mpprj, CapCustoIncorrAprop_mpprj, CapDespComisResult_mpprj, CapProvManut_mpprj, CapProvMntApropriada_mpprj, CapAdiantCliente_mpprj, CapTotAVP_mpprj, CapTotDistrato_mpprj, CapCustoIncorrAprop_mpprj, CapDespComisResult_mpprj, CapProvManut_mpprj, CapProvMntApropriada_mpprj,")
                    stConsulta.AppendLine("   CapCustoIncorridoEstorno_mpprj, CapPermutaBaixa_mpprj, CapPISCurtoPrazo_mpprj, CapCOFINSCurtoPrazo_mpprj, CapIrpjCurtoPrazo_mpprj, CapCSLLCurtoPrazo_mpprj, ")
                    stConsulta.AppendLine("   CalculoAVPpeloPOC_mpprj, ObraFiscal_mpprj, UsarControleFinanceiro_mpprj, CapTotClienteResolucaoLongo_mpprj, CapTotClienteResolucaoLongoCorrecao_mpprj, CapTotClienteResolucaoLongoJuros_mpprj,")
                    stConsulta.AppendLine("   TerrenoNaDataDeLancamento_mpprj, TipoProvisaoMntCustoIncorrido_mpprj, TerrenoNoCalculoManutencao_mpprj, ProcessoNaoProvisionadoPelaDataPgto_mpprj, ConsiderarCapDescAcres_mpprj, DataDeposito_mpprj, ")
                    stConsulta.AppendLine("   ConsiderarConfigReceitaApuracao_mpprj, NaoConsiderarUnidadeFracaoIdealZerada_mpprj, ConsiderarCurvaDeObra_mpprj, UtilizarConfigRETVenda_mpprj, NumRet_mpprj, TipoReconhecimentoReceita_mpprj, TipoRegraCurtoLongoPrazo_mpprj, UsaObraFiscalProcessoPgto_mpprj, ")
                    stConsulta.AppendLine("   CapIRPJLongoPrazo_mpprj, CapCSLLLongoPrazo_mpprj, CapPISLongoPrazo_mpprj, CapCOFINSLongoPrazo_mpprj, CapIRPJAdiantamentoClientes_mpprj, ")
                    stConsulta.AppendLine("   CapCSLLAdiantamentoClientes_mpprj, CapPISAdiantamentoClientes_mpprj, CapCOFINSAdiantamentoClientes_mpprj, CapEstornoRecebAcumMesDistrato_mpprj  ")

                    stConsulta.AppendLine(" ORDER BY Empresa_mpprj, Num_mpprj")

                Case 1, 2
                    ' Tipos 1 and 2 list the obras of one project and company that the user may
                    ' see, with their RET start date and a CalculaRETposHabitese_ofisc value that
                    ' defaults to 0 when the obra has no ObraFiscal row.
                    stConsulta.AppendLine("SELECT Empresa_mpobr, Obra_mpobr, NumMpj_mpobr, Tipo_mpobr, DataCad_mpobr, UsrCad_mpobr, Descr_obr, DataInicioRET_ofisc, ISNULL(CalculaRETposHabitese_ofisc,0) CalculaRETposHabitese_ofisc ")

                    stConsulta.AppendLine(" FROM MapaObra")

                    stConsulta.AppendLine(" INNER JOIN Obras ON MapaObra.Obra_mpobr = Obras.cod_obr")
                    stConsulta.AppendLine(" AND MapaObra.Empresa_mpobr = Obras.Empresa_obr")
                    stConsulta.AppendLine(" INNER JOIN ObrUsr ON ObrUsr.obr_uo = Obras.cod_obr")
                    stConsulta.AppendLine(" AND ObrUsr.Emp_uo = Obras.Empresa_obr")
                    stConsulta.AppendLine(" LEFT JOIN ObraFiscal ON ObraFiscal.obra_ofisc = Obras.cod_obr")
                    stConsulta.AppendLine(" AND ObraFiscal.empresa_ofisc = Obras.Empresa_obr")

                    stConsulta.AppendLine(" WHERE ObrUsr.usr_uo = '" & Replace(usrLogin, "'", "''") & "'")
                    stConsulta.AppendLine(" AND ObrUsr.emp_uo = Empresa_mpobr")
                    stConsulta.AppendLine(" AND (Obras.status_obr < 1 OR Obras.status_obr = 3)")
                    ' These are compared with =, so numEmpresa must hold exactly one number here,
                    ' and so must the project.
                    stConsulta.AppendLine(" AND Empresa_mpobr = " & numEmpresa)
                    stConsulta.AppendLine(" AND NumMpj_mpobr = " & numProjeto)

                    ' Tipo 1 takes Tipo_mpobr 0 and 2, and tipo 2 takes 1 and 2, so obras with
                    ' Tipo_mpobr 2 appear in both lists.
                    If tipo = 1 Then
                        stConsulta.AppendLine(" AND Tipo_mpobr IN (0, 2)")
                    Else
                        stConsulta.AppendLine(" AND Tipo_mpobr IN (1, 2)")
                    End If

                Case 3, 4
                    ' Tipos 3 and 4 list the project's MapaCap entries with their CAP description.
                    ' Tipo_mpc values 0, 3 and 4 go to tipo 3, and values 1 and 2 go to tipo 4.
                    stConsulta.AppendLine("SELECT NumMpprj_mpc, CAP_mpc, Desc_cger, Tipo_mpc, DataCad_mpc, UsrCad_mpc, CapEstornoCusto_mpc, CapLancContabil_mpc, CapLancContabilJuros_mpc, ")
                    stConsulta.AppendLine("    CapLancContabilCorrecao_mpc, CapLancContabilTaxaBoleto_mpc, CapLancContabilAcrescimo_mpc, CapLancContabilDescontoCusta_mpc, ")
                    stConsulta.AppendLine("    CapLancContabilJurosAtraso_mpc, CapLancContabilMulta_mpc, CapLancContabilCorrecaoAtraso_mpc, CapLancContabilDesconto_mpc, CapLancContabilDescontoCondicional_mpc")

                    stConsulta.AppendLine(" FROM MapaCap")

                    stConsulta.AppendLine(" INNER JOIN CAP ON CAP.Codigo_cger = MapaCap.CAP_mpc")

                    stConsulta.AppendLine(" WHERE NumMpprj_mpc = " & numProjeto)

                    If tipo = 3 Then
                        stConsulta.AppendLine(" AND Tipo_mpc IN (0,3,4)")
                    Else
                        stConsulta.AppendLine(" AND Tipo_mpc IN (1,2)")
                    End If

                Case 5

                    ' Tipo 5 lists the project's budget rows in order of reference month.
                    stConsulta.AppendLine("SELECT NumMpj_mpoc, Num_mpoc, MesReferencia_mpoc, ValCusto_mpoc,")
                    ' ValJusto_mpoc is shown only for rows with Terreno_mpoc equal to 1; all other
                    ' rows return NULL even if a value is stored.
                    stConsulta.AppendLine(" CASE Terreno_mpoc WHEN 1 THEN ValJusto_mpoc ELSE NULL END AS ValJusto_mpoc,")
                    stConsulta.AppendLine(" DescrCusto_mpoc, DataCad_mpoc, UsrCad_mpoc, Terreno_mpoc, Permuta_mpoc, CapPermuta_mpoc")
                    stConsulta.AppendLine(" FROM MapaOrcamento")
                    stConsulta.AppendLine(" WHERE NumMpj_mpoc = " & numProjeto)
                    stConsulta.AppendLine(" ORDER BY MesReferencia_mpoc")

                Case 6

                    ' Tipo 6 returns the detail rows of budget item numItemOrca with both the PIS
                    ' and the COFINS tax situation. The two plain JOINs drop detail rows whose
                    ' situation number has no SituacaoTributaria row.
                    stConsulta.AppendLine("SELECT MapaOrcamentoDetalhamento.*, ")
                    stConsulta.AppendLine("       stPis.Num_st AS numPis, stPis.Codigo_st AS codPis, stPis.Descricao_st AS descrPis, ")
                    stConsulta.AppendLine("       stCofins.Num_st AS numCofins, stCofins.Codigo_st AS codCofins, stCofins.Descricao_st AS descrCofins ")
                    stConsulta.AppendLine("FROM   MapaOrcamentoDetalhamento ")
                    stConsulta.AppendLine("       JOIN SituacaoTributaria stPis ")
                    stConsulta.AppendLine("            ON  stPis.Num_st = MapaOrcamentoDetalhamento.NumSTPis_mpod ")
                    stConsulta.AppendLine("       JOIN SituacaoTributaria stCofins ")
                    stConsulta.AppendLine("            ON  stCofins.Num_st = MapaOrcamentoDetalhamento.NumSTCofins_mpod  ")
                    stConsulta.AppendLine("WHERE MapaOrcamentoDetalhamento.NumMpj_mpod = " & numProjeto)
                    stConsulta.AppendLine("      AND MapaOrcamentoDetalhamento.NumMpoc_mpod = " & numItemOrca)

            End Select

            MontaConsultaMapaImobConfig = stConsulta.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Appends one automatic budget row for numProjeto, taking the next Num_mpoc and marking it
    ''' with Origem 1 so that DeletarOrcamentoAutomatico can later remove only such rows.
    ''' </summary>
    Public Sub CriarOrcamentoAutomatico(numProjeto As Integer, mes As Date, valorOrcamento As Double, DescricaoOrcamento As String)

        Dim rsOrcam As UAUADODB.Recordset
        Dim infoOrcam As MapaOrcamentoInfo
        Dim buOrcam As New MapaOrcamento
        Dim stSqlMaiorNum As String

        infoOrcam = New MapaOrcamentoInfo
        ' Reads the highest existing number for the project, or 0 when it has none, so the first
        ' row gets 1 and a project already holding rows 1 to 4 gets 5.
        stSqlMaiorNum = "SELECT ISNULL(MAX(Num_mpoc), 0) AS Num_mpoc FROM MapaOrcamento WHERE NumMpj_mpoc = " & numProjeto
        rsOrcam = buOrcam.ExecuteSql(stSqlMaiorNum, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
        infoOrcam.NumMpj_mpoc = numProjeto
        infoOrcam.Num_mpoc = rsOrcam.Fields("Num_mpoc").Value + 1
        infoOrcam.MesReferencia_mpoc = mes
        infoOrcam.ValCusto_mpoc = valorOrcamento
        infoOrcam.DescrCusto_mpoc = DescricaoOrcamento
        ' Registration time and user are taken at the moment of the call; the user name is
        ' upper-cased, as in the approval comments.
        infoOrcam.DataCad_mpoc = Date.Now
        infoOrcam.UsrCad_mpoc = UAUInfra.ContextoSeguranca.UsuarioUAU.ToUpper
        ' The land, fair-value and permuta fields are zeroed and CapPermuta is left empty, so the
        ' row is a plain cost entry.
        infoOrcam.Terreno_mpoc = 0
        infoOrcam.ValJusto_mpoc = 0
        infoOrcam.Permuta_mpoc = 0
        infoOrcam.CapPermuta_mpoc = Nothing
        'ORIGEM 1 = MAPA LUCRO IMOBILIARIO'
        infoOrcam.Origem_mpoc = 1

        buOrcam.Insert(infoOrcam)

    End Sub

    ''' <summary>
    ''' Removes the automatic budget rows of numProjeto whose reference month equals dataVisao. Rows
    ''' with any other Origem_mpoc value are kept.
    ''' </summary>
    Public Sub DeletarOrcamentoAutomatico(numProjeto As Integer, dataVisao As Date)
        Dim stSql As String
        Dim buOrcam As New MapaOrcamento

        ' MesReferencia_mpoc is matched by equality with the formatted dataVisao, so only rows
        ' stored with exactly that date are deleted.
        stSql = String.Format("DELETE FROM MapaOrcamento WHERE Origem_mpoc = 1 AND NumMpj_mpoc = {0} AND MesReferencia_mpoc = {1} ", numProjeto, Helpers.Extensoes.DateHelpers.FormatarDataBD(dataVisao, False))

        buOrcam.ExecuteSql(stSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

    End Sub

End Class
