' Runs the automatic month closing for construction works and handles the pending replanning
' requests that can block it. FecharMesAutomatico first calls CarregarDadosFecharMes, which fills
' _listaDadosObrasFech and sets the ValidarDesembolso and CommitUsuarioSuporte flags on the
' instance. It then calls FecharMesesObra for every in-progress work that has months to close, and
' turns the outcomes into one text summary. The AcaoSolicitacaoReplan_va setting of a work decides
' how pending requests are treated: 0 blocks the closing and writes one log per request month, 1
' marks the data for transfer and later transfers the items, and 2 deletes the month's requests.
' Query helpers also sum the approved quantity times price for inputs whose Tipo_ins is 1 in a
' given month.
Imports System.Data.SqlClient
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Reports.Services
Imports Talledex.UAU.TeldeLin
Imports Talledex.UAU.CalculoParcelas

Partial Public Class GerFechamentoMes

#Region "Métodos privados/auxiliares"
    ''' <summary>
    ''' Turns the detailed grouped query into InsumoFolha objects, one per result row. When the
    ''' query returns no rows, an empty list is returned rather than Nothing, so callers can iterate
    ''' without a null check.
    ''' </summary>
    Private Function MontaListaAprovadoInsumosFolha(ByVal empresa As Short, ByVal obra As String, ByVal mes As Date) As List(Of InsumoFolha)
        Try
            Dim rep As New ItemProcSI
            Dim result As List(Of InsumoFolha) = New List(Of InsumoFolha)
            rep = ConsultarValoresAprovadoInsumosFolhaNoMes(empresa, obra, mes)
            If rep.RowCount > 0 Then
                ' The column names read here must match the SELECT in
                ' ConsultarValoresAprovadoInsumosFolhaNoMes, including the alias Valor for the
                ' summed amount. Renaming a column there breaks this projection at run time, not
                ' at compile time.
                result = (From item In rep.GetDataSet().Tables(0)
                        Select New InsumoFolha() With {
                            .InsumoPl = item("InsumoPl_itsi"),
                            .Servico = item("Comp_itsi"),
                            .Produto = item("Prod_itsi"),
                            .Contrato = item("Contrato_itsi"),
                            .ItemPl = item("Item_itsi"),
                            .Valor = item("Valor")
                            }).ToList()

            End If
            Return result
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace, so the
            ' caller sees where the query or the mapping failed.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one row per InsumoPl_itsi, holding the sum of Qtde_ItSi times Preco_ItSi for the
    ''' company, work and month. Only rows joined to an Insumos record with the same company, work
    ''' and code, and with Tipo_ins equal to 1, are counted. For example, two rows of 2 × 10 and 3 ×
    ''' 5 under the same input give a valor of 35.
    ''' </summary>
    Private Function ConsultarTotalAprovadoInsumosFolhaNoMes(ByVal empresa As Short, ByVal obra As String, ByVal mes As Date) As ItemProcSI
        Try
            Dim sql As New StringBuilder
            Dim rep As New ItemProcSI
            ' Values are put into the SQL text. A Nothing work becomes an empty string, and each
            ' single quote is doubled so that the value stays inside its literal. The month is
            ' written month-first so that it does not depend on the server's day-first settings.
            ' Because @ObraPar is VARCHAR(5), SQL Server cuts any longer work code to five
            ' characters on assignment.
            sql.Append(String.Format("DECLARE @EmpresaPar SMALLINT;
                        SET @EmpresaPar = {0};
                        DECLARE @ObraPar VARCHAR(5);
                        SET @ObraPar = '{1}';
                        DECLARE @MesPar DATETIME;
                        SET @MesPar = '{2}'; 
                        SELECT InsumoPl_itsi, SUM(Qtde_ItSi * Preco_ItSi) AS valor
                            FROM ItemProcSI
                      INNER JOIN Insumos
                              ON Insumos.Empresa_ins = Empresa_itsi
                             AND Insumos.Obra_ins = Obra_itsi
                             AND Insumos.Cod_ins = InsumoPl_itsi
                           WHERE Empresa_itsi = @EmpresaPar
                             AND Tipo_ins = 1
                             AND PLMes_itsi = @MesPar
                             AND Obra_itsi = @ObraPar
                        GROUP BY InsumoPl_itsi ",
                        empresa, If(obra, String.Empty).Replace("'", "''"), mes.ToString("MM/dd/yyyy")))

            ' The caller reads the outcome through the repository's RowCount and GetDataSet.
            rep.loadDefaultView(sql.ToString)
            Return rep
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same filters and sum as the total query, but grouped also by item, service, contract and
    ''' product. One input can therefore give several rows, one for each combination that appears in
    ''' ItemProcSI for that month.
    ''' </summary>
    Private Function ConsultarValoresAprovadoInsumosFolhaNoMes(ByVal empresa As Short, ByVal obra As String, ByVal mes As Date) As ItemProcSI
        Try
            Dim sql As New StringBuilder
            Dim rep As New ItemProcSI
            sql.Append(String.Format("DECLARE @EmpresaPar SMALLINT;
                        SET @EmpresaPar = {0};
                        DECLARE @ObraPar VARCHAR(5);
                        SET @ObraPar = '{1}';
                        DECLARE @MesPar DATETIME;
                        SET @MesPar = '{2}';
                        SELECT InsumoPl_ItSi, 
                                 Item_itsi, 
                                 Comp_itsi, 
                                 Contrato_itsi, 
                                 Prod_itsi, 
                                 SUM(Qtde_ItSi * Preco_ItSi) AS Valor
                            FROM ItemProcSI
                      INNER JOIN Insumos
                              ON Insumos.Empresa_ins = Empresa_itsi
                             AND Insumos.Obra_ins = Obra_itsi
                             AND Insumos.Cod_ins = InsumoPl_itsi
                           WHERE Empresa_itsi = @EmpresaPar
                             AND Tipo_ins = 1
                             AND PLMes_itsi = @MesPar
                             AND Obra_itsi = @ObraPar
                        GROUP BY Item_itsi, Comp_itsi, Contrato_itsi, Prod_itsi, InsumoPl_ItSi ",
                        empresa, If(obra, String.Empty).Replace("'", "''"), mes.ToString("MM/dd/yyyy")))

            rep.loadDefaultView(sql.ToString)
            Return rep
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Métodos que efetuam os carregamentos"
    ''' <summary>
    ''' Delegates the transfer of the unused VP from the closing month to the next month to GerVP.
    ''' It returns True whenever that call does not throw, so a failure reaches the caller only as
    ''' an exception.
    ''' </summary>
    Public Function ExecutarAcoesVPs(ByVal empresa As Short, ByVal obra As String,
                                           ByVal mesFechamento As Date, ByVal mesSubsequente As Date, ByVal usuario As String) As Boolean
        Try
            Dim cls As New GerVP
            Call cls.TransferirVPNaoUtilizada(empresa, obra, mesFechamento, mesSubsequente, usuario)
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True for an empty list and False as soon as any pending request exists. For each
    ''' distinct request month, after sorting by month, it writes one blocking log that holds the
    ''' shared header plus the details of that month's items. Trace with months A, A, B: the switch
    ''' to B logs A with two items, then the last item logs B with one item.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function MontarMensagemBloquearSolicitacaoPlanejamento(ByVal dadosObra As DadosObraFecharMes, ByVal listSolic As List(Of ItensSolicitacaoPl)) As Boolean
        Try
            Dim mensagemItens As String = String.Empty
            Dim mensagem As String = String.Empty
            Dim resultado As Boolean = True
            Dim mesAnterior As Date = Date.MinValue
            Dim contador As Integer = 0
            If listSolic.Count > 0 Then
                ' The header names the company and the work and is built once. It is then repeated
                ' at the start of every month's log.
                mensagem = "Não será possível realizar o fechamento do mês " & CStr(listSolic(0).MesSolicitacao) & ", pois existem solicitações de replanejamento pendentes." _
                         & vbCrLf & "Empresa : " & CStr(dadosObra.Empresa) & " - " & DescEmpresa _
                         & vbCrLf & "Obra    : " & dadosObra.Obra & " - " & DescObra _
                         & vbCrLf
                resultado = False
                For Each item In listSolic.OrderBy(Function(x) x.MesSolicitacao).ToList()
                    contador += 1
                    ' The MinValue check stops a log from being written before the first item.
                    ' After that, a change of month writes the items gathered for the previous
                    ' month and starts a new group.
                    If mesAnterior <> item.MesSolicitacao And mesAnterior <> Date.MinValue Then
                        AddLogFechamentoAutomatico(dadosObra, mesAnterior, 5, mensagem & mensagemItens & vbCrLf & "Aprove ou excluia as solicitações de replanejamento pendentes, e tente realizar o fechamento do mês novamente.", 1, False)
                        mensagemItens = ""
                    End If
                    ' Only the item details build up in mensagemItens. They are cleared after each
                    ' log so that no month repeats another month's items.
                    mensagemItens += "Produto  : " & CStr(item.Produto) & " - " & item.DescricaoProduto _
                                  & vbCrLf & "Contrato : " & CStr(item.Contrato) & " - " & item.DescricaoContrato _
                                  & vbCrLf & "Serviço  : " & item.Servico & " - " & item.DescricaoServico _
                                  & vbCrLf & "Insumo Pl: " & item.InsumoPl & " - " & item.DescricaoInsumoPl _
                                  & vbCrLf & vbCrLf
                    If contador = listSolic.Count Then
                        ' The last item closes the current month's log under that item's month.
                        AddLogFechamentoAutomatico(dadosObra, item.MesSolicitacao, 5, mensagem & mensagemItens & vbCrLf & "Aprove ou excluia as solicitações de replanejamento pendentes, e tente realizar o fechamento do mês novamente.", 1, False)
                        mensagemItens = ""
                    End If
                    mesAnterior = item.MesSolicitacao
                Next
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes every replanning request item of the work and month, together with its histories.
    ''' Both history tables are cleared first because they are found only through a join on Num_isap
    ''' with ItensSolicitacaoAprovacaoPlanejamento, and after the items are deleted that join would
    ''' match nothing.
    ''' </summary>
    Public Function ExcluirSolicitacaoAprovPlanejamento(ByVal dadosObra As DadosObraFecharMes, ByVal mesfecha As Date) As UAU.Comp.ResultadoExecucao
        Try
            Dim resultado As New UAU.Comp.ResultadoExecucao
            Dim repSolicitacao As New SolicitacaoAprovacaoPlanejamento
            Dim sql As New StringBuilder
            Dim sqlEntity As New SqlClientEntity
            Dim comandos As New ComandosSQLNoQuery
            ' The work code is quoted once here and reused by all three DELETE commands, so they
            ' target the same work.
            Dim obraSql As String = If(dadosObra.Obra, String.Empty).Replace("'", "''")
            comandos.AdicionarComando(String.Format("DELETE HistoricoItensSolicitacao FROM HistoricoItensSolicitacao " & vbCrLf _
                                    & vbTab & "                                INNER JOIN ItensSolicitacaoAprovacaoPlanejamento " & vbCrLf _
                                    & vbTab & vbTab & "                                ON ItensSolicitacaoAprovacaoPlanejamento.Num_isap = HistoricoItensSolicitacao.NumIsap_his" & vbCrLf _
                                    & "                                WHERE Empresa_isap = {0} " & vbCrLf _
                                    & vbTab & "                                AND Obra_isap = '{1}'" & vbCrLf _
                                    & vbTab & "                                AND PLMes_isap = '{2}'",
                                    dadosObra.Empresa, obraSql, mesfecha.ToString("MM/dd/yyyy")))
            comandos.AdicionarComando(String.Format("DELETE HistoricoAlteracaoSI FROM HistoricoAlteracaoSI " & vbCrLf _
                                    & vbTab & "                                INNER JOIN ItensSolicitacaoAprovacaoPlanejamento " & vbCrLf _
                                    & vbTab & "                                    ON ItensSolicitacaoAprovacaoPlanejamento.Num_isap = HistoricoAlteracaoSI.NumIsap_hsi" & vbCrLf _
                                    & "                                WHERE Empresa_isap = {0} " & vbCrLf _
                                    & vbTab & "                                AND Obra_isap = '{1}'" & vbCrLf _
                                    & vbTab & "                                AND PLMes_isap = '{2}'",
                                    dadosObra.Empresa, obraSql, mesfecha.ToString("MM/dd/yyyy")))
            comandos.AdicionarComando(String.Format("DELETE FROM ItensSolicitacaoAprovacaoPlanejamento " & vbCrLf _
                                    & "                                WHERE Empresa_isap = {0} " & vbCrLf _
                                    & vbTab & "                                AND Obra_isap = '{1}' " & vbCrLf _
                                    & vbTab & "                                AND PLMes_isap = '{2}'",
                                    dadosObra.Empresa, obraSql, mesfecha.ToString("MM/dd/yyyy")))
            ' The three deletions are queued in the order that they must run and are sent together
            ' as one batch.
            comandos.ExecutarComandos("Excluir SolicitacaoAprovPlanejamento", True, Nothing)

            ' The LEFT JOIN with IS NULL selects request headers that have no item rows left. The
            ' query has no company, work or month filter, so headers emptied earlier in any work
            ' are also picked up.
            sql.Append("SELECT SolicitacaoAprovacaoPlanejamento.Num_sap" & vbCrLf _
                     & "                                  FROM SolicitacaoAprovacaoPlanejamento " & vbCrLf _
                     & vbTab & "                                LEFT JOIN ItensSolicitacaoAprovacaoPlanejamento " & vbCrLf _
                     & vbTab & vbTab & "                                ON ItensSolicitacaoAprovacaoPlanejamento.NumSap_isap = SolicitacaoAprovacaoPlanejamento.Num_sap" & vbCrLf _
                     & "                                WHERE NumSap_isap IS NULL")
            repSolicitacao.loadDefaultView(sql.ToString)
            If repSolicitacao.RowCount > 0 Then
                Dim comandosSolicitacao As New ComandosSQLNoQuery
                While Not repSolicitacao.DefaultView.EOF
                    ' For each empty header, its AprovacaoPlanejamento rows are deleted before the
                    ' header itself, so no approval row remains that points to a removed request.
                    comandosSolicitacao.AdicionarComando(String.Format("DELETE FROM AprovacaoPlanejamento WHERE NumSap_ApPlan = {0}", repSolicitacao.Num_sap))
                    comandosSolicitacao.AdicionarComando(String.Format("DELETE FROM SolicitacaoAprovacaoPlanejamento WHERE Num_sap = {0}", repSolicitacao.Num_sap))
                    repSolicitacao.MoveNext()
                End While
                ' The second batch runs only when empty headers were found. Success is reported
                ' when neither batch throws.
                comandosSolicitacao.ExecutarComandos("Excluir SolicitacaoAprovPlanejamento", True, Nothing)
            End If
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the repository's cursor from its current position to EOF and turns each row into an
    ''' ItensSolicitacaoPl. The cursor is left at EOF, so a second call on the same repository
    ''' returns an empty list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function MontarListaItensSolicitacaoAporvPlanejamento(ByVal repItens As ItensSolicitacaoAprovacaoPlanejamento) As List(Of ItensSolicitacaoPl)
        Try
            Dim lista As New List(Of ItensSolicitacaoPl)
            While Not repItens.DefaultView.EOF
                Dim item As New ItensSolicitacaoPl
                item.NumeroSolicitacao = repItens.NumSap_isap
                item.Produto = repItens.Prod_isap
                ' These descriptive columns come from joined tables and are read by name with
                ' GetColumn. CStr on a null value would throw, so the query must supply them.
                item.DescricaoProduto = CStr(repItens.GetColumn("Descricao_ppl"))
                item.Contrato = repItens.Contrato_isap
                item.DescricaoContrato = CStr(repItens.GetColumn("Nome_pes"))
                item.ItemPl = repItens.Item_isap
                item.Servico = repItens.Comp_isap
                item.DescricaoServico = CStr(repItens.GetColumn("Descr_plt"))
                item.InsumoPl = repItens.Ins_isap
                item.DescricaoInsumoPl = CStr(repItens.GetColumn("Descr_ins"))
                item.ValorSolicitado = CDec(repItens.ValorSolicitado_isap)
                item.G1G2 = CInt(repItens.GetColumn("G1G2_ins"))
                item.MesSolicitacao = repItens.PLMes_isap
                ' The supplier, simulation and quotation fields are optional. When the column is
                ' null, the property keeps its default value instead of failing on CInt.
                If Not IsDBNull(repItens.GetColumn("CodForn_sap")) Then
                    item.CodigoFornecedor = CInt(repItens.GetColumn("CodForn_sap"))
                End If
                If Not IsDBNull(repItens.GetColumn("NumSimu_sap")) Then
                    item.NumeroSimulacao = CInt(repItens.GetColumn("NumSimu_sap"))
                End If
                If Not IsDBNull(repItens.GetColumn("NumCot_sap")) Then
                    item.NumeroCotacao = CInt(repItens.GetColumn("NumCot_sap"))
                End If
                item.SelecaoAprovacao = repItens.SelecaoAprovacao_isap
                lista.Add(item)
                repItens.MoveNext()
            End While
            Return lista
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the instance field _usuario as the user for the log. The result returned is the one
    ''' produced by ValidacoesSolicitacaoPlanejamento.
    ''' </summary>
    Public Function ExecutarAcoesPreFechamentoSolicitacaoPlanejamento(ByVal dadosObra As DadosObraFecharMes, ByVal mesFechamento As Date) As UAU.Comp.ResultadoExecucao
        Try
            Dim resultado As New UAU.Comp.ResultadoExecucao
            resultado.Sucesso = True
            Return ValidacoesSolicitacaoPlanejamento(dadosObra, _usuario, mesFechamento)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the month's pending request items and acts on the work's AcaoSolicitacaoReplan_va
    ''' setting. With 0, success becomes False when any item is pending, and logs are written. With
    ''' 1, pending items only set DadosParaTransferir. Any other value, such as 2, leaves success
    ''' True here, because the deletion happens later in ExecutarAcoesItensSolicitacaoPlanejamento.
    ''' </summary>
    Public Function ValidacoesSolicitacaoPlanejamento(ByVal dadosObra As DadosObraFecharMes, ByVal usuarioLog As String, ByVal mesFechamento As Date) As UAU.Comp.ResultadoExecucao
        Try
            Dim resultado As New UAU.Comp.ResultadoExecucao With {.Sucesso = True}
            Dim gerAprovacao As New UAU.Comp.GerAprovacaoPlanejamento
            Dim repItens As New ItensSolicitacaoAprovacaoPlanejamento
            Dim listaItens As New List(Of ItensSolicitacaoPl)
            resultado.Sucesso = True
            repItens = gerAprovacao.ConsultarItensSolicitacoesPendentesDetalhadosPorMes(dadosObra.Empresa, dadosObra.Obra, mesFechamento, 0)
            ' The list is built even when the action does not need it, because the mapping
            ' advances the repository's cursor to EOF.
            listaItens.AddRange(MontarListaItensSolicitacaoAporvPlanejamento(repItens))
            Select Case dadosObra.infoVoltaAutomatico.AcaoSolicitacaoReplan_va
                Case 0
                    resultado.Sucesso = MontarMensagemBloquearSolicitacaoPlanejamento(dadosObra, listaItens)
                Case 1
                    If listaItens.Count > 0 Then
                        dadosObra.DadosParaTransferir = True
                    End If
            End Select
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Second stage of request handling, which runs during the closing itself. Setting 1 transfers
    ''' the items through GerAprovacaoPlanejamento, and setting 2 deletes them. Any other setting
    ''' returns Sucesso True without doing anything.
    ''' </summary>
    Public Function ExecutarAcoesItensSolicitacaoPlanejamento(ByVal dadosObra As DadosObraFecharMes, ByVal mesFechar As Date) As UAU.Comp.ResultadoExecucao
        Try
            Dim resultado As New UAU.Comp.ResultadoExecucao With {.Sucesso = True}
            Dim gerAprovacao As New UAU.Comp.GerAprovacaoPlanejamento
            Select Case dadosObra.infoVoltaAutomatico.AcaoSolicitacaoReplan_va
                Case 1
                    ' CStr turns the month into text in the current culture's short date format
                    ' before it is passed to the transfer.
                    resultado = gerAprovacao.TransferirItensSolicitacaoPl(dadosObra.Empresa, dadosObra.Obra, CStr(mesFechar), usuario)
                Case 2
                    resultado = ExcluirSolicitacaoAprovPlanejamento(dadosObra, mesFechar)
            End Select
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a plain-text report of the run. Works that are not in progress are listed first and
    ''' are never closed. When no work data was loaded at all, the report is an empty string,
    ''' because neither that list nor the summary header is written.
    ''' </summary>
    Public Function FecharMesAutomatico() As String
        Dim resultado As New UAU.Comp.ResultadoExecucao
        Dim resultadoFinal As String = String.Empty
        Dim obrasComFechamento As String = String.Empty
        Dim obrasComLogs As String = String.Empty
        Dim obrasNenhumMes As String = String.Empty

        Try
            'Carrega os dados das Obras e Meses para fechamento
            CarregarDadosFecharMes()
            ' This list only reports the works. They are excluded again by the filter in the loop
            ' below.
            If (ListaDadosObrasFech.Where(Function(x) x.StatusObra <> Obra.eStatusDeObra.EmAndamento).Count > 0) Then
                resultadoFinal = "As obras listadas abaixo não estão em ** 0 - Em Andamento **"
                resultadoFinal += Environment.NewLine + String.Join(Environment.NewLine, (From Y
                                                                                         In ListaDadosObrasFech.Where(Function(x) x.StatusObra <> Obra.eStatusDeObra.EmAndamento)
                                                                                         Select Y.Obra & " - " & Y.DescObra).ToArray())
                resultadoFinal += Environment.NewLine + Environment.NewLine
            End If

            ' Each in-progress work lands in exactly one section. It goes to closed when
            ' FecharMesesObra succeeds, to logs when it fails, and to no-months when it had no
            ' months to close. For example, three works with those three outcomes give three
            ' blocks in that order.
            If (ListaDadosObrasFech.Count > 0) Then
                _EventosAcoesValue.onExecutarAcao("Iniciando o fechamento da(s) Obra(s) listada(s)")
                For Each dadosObra In ListaDadosObrasFech.Where(Function(x) x.StatusObra = Obra.eStatusDeObra.EmAndamento)
                    'Só executa o fechamento para obras com meses para fecharr
                    If (dadosObra.listaMesesFechamento.Count > 0) Then
                        'Executa o processo de fechamento
                        resultado = FecharMesesObra(dadosObra)
                        If resultado.Sucesso Then
                            ' resultado.Mensagem holds the months that were closed, and it is
                            ' printed as NENHUM when it is empty. The configuration number shows
                            ' which automatic setting drove this work's closing.
                            obrasComFechamento += "Empresa: " & dadosObra.Empresa & " - " & dadosObra.DescEmpresa _
                                               & Environment.NewLine & "Obra   : " & dadosObra.Obra & " - " & dadosObra.DescObra _
                                               & Environment.NewLine & "Meses Fechados: " & If(String.IsNullOrEmpty(resultado.Mensagem), "NENHUM", resultado.Mensagem) _
                                               & Environment.NewLine & "Config. Utilizada: " & dadosObra.infoVoltaAutomatico.Num_va _
                                               & Environment.NewLine & Environment.NewLine
                        Else
                            obrasComLogs += "Empresa: " & dadosObra.Empresa & " - " & dadosObra.DescEmpresa _
                                         & Environment.NewLine & "Obra   : " & dadosObra.Obra & " - " & dadosObra.DescObra _
                                         & Environment.NewLine & "Meses Fechados: " & If(String.IsNullOrEmpty(resultado.Mensagem), "NENHUM", resultado.Mensagem) _
                                         & Environment.NewLine & "Config. Utilizada: " & dadosObra.infoVoltaAutomatico.Num_va _
                                         & Environment.NewLine & Environment.NewLine
                        End If
                    Else
                        obrasNenhumMes += "Não foram encontrados meses para serem fechados na obra." _
                                       & Environment.NewLine & "Empresa: " & dadosObra.Empresa & " - " & dadosObra.DescEmpresa _
                                       & Environment.NewLine & "Obra   : " & dadosObra.Obra & " - " & dadosObra.DescObra _
                                       & Environment.NewLine & Environment.NewLine

                    End If
                Next
                'Gera o resumo
                resultadoFinal += "RESUMO DO FECHAMENTO DE MÊS AUTOMÁTICO" & Environment.NewLine & Environment.NewLine
                ' The summary header is written even when all three sections are empty. Each
                ' section appears only when it has at least one work.
                If Not (String.IsNullOrEmpty(obrasComFechamento)) Then
                    resultadoFinal += "Empresas e obras que tiveram TODOS os meses fechados com sucesso:" _
                                    & Environment.NewLine & Environment.NewLine _
                                    & obrasComFechamento & Environment.NewLine
                End If
                If Not (String.IsNullOrEmpty(obrasComLogs)) Then
                    resultadoFinal += "Empresas e obras com logs gravados, nos meses NÃO fechados:" _
                                    & Environment.NewLine & Environment.NewLine _
                                    & obrasComLogs & Environment.NewLine
                End If
                If Not (String.IsNullOrEmpty(obrasNenhumMes)) Then
                    resultadoFinal += obrasNenhumMes
                End If
            End If
            Return resultadoFinal
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Prepares the shared state that FecharMesAutomatico relies on. The configuration and the
    ''' months to close are loaded into _listaDadosObrasFech in place. Both flags are reset on every
    ''' call, so values from an earlier run do not carry over.
    ''' </summary>
    Private Sub CarregarDadosFecharMes()
        Try
            Dim cls As New UAU.Comp.GerConfiguracoesUAU()
            'Carrega a configuração de voltas automaticas no fechamento
            CarregarConfigVoltaAutomatico(_listaDadosObrasFech)
            'Carrega a lista de meses a serem fechados por obra
            CarregarMesesParaFechamento(_listaDadosObrasFech)
            'Configuracao para validacao de verba/custo no desembolso.
            ValidarDesembolso = True
            ' Cost validation on disbursement stays on unless the
            ' Suporte/NaoExecutarValidaCustoDesembolso setting equals Sim, compared without regard
            ' to case. The default -1, returned when the setting is missing, keeps it on.
            If UCase(cls.ConsultarConfigGerais("Suporte", "NaoExecutarValidaCustoDesembolso", "-1")) = UCase("Sim") Then
                ValidarDesembolso = False
            End If
            CommitUsuarioSuporte = False
            ' CommitUsuarioSuporte can become True only when the current user is Suporte, compared
            ' without regard to case, and ConfirmaCommitUsuarioSuporte is set to Sim. For every
            ' other user the setting is not read.
            If (UCase(usuario) = UCase("Suporte")) Then
                'verifica se deve dar commit com o usuario de suporte
                If (UCase(cls.ConsultarConfigGerais("Suporte", "ConfirmaCommitUsuarioSuporte", "-1")) = UCase("Sim")) Then
                    CommitUsuarioSuporte = True
                End If
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region
End Class
