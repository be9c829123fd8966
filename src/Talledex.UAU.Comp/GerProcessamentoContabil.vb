' Caches chart-of-accounts and personalized history lookups for accounting postings, and deletes
' societal postings of a map project. InicializaDadosProcLancContabeis must run first: it clears
' and refills the two dictionaries from database queries, and the Consultar functions then answer
' from memory without touching the database. Keys are built the same way when loading and when
' looking up: uppercased fiscal summary text for one dictionary, and five fields concatenated for
' the other. The deletion function checks that the period is still open, then runs three DELETE
' statements in a fixed order, removing identifier rows before the postings they join to.
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports System.Text

<ComClass()> _
Public Class GerProcessamentoContabil

    ''' <summary>
    ''' Maps an uppercased fiscal summary (ResCnt_plc) to its account (Conta_plc). It is filled by
    ''' the initializer and by AdicionaResumoFiscalPlanoContasDicionario, and read by
    ''' ConsultarResumoFiscalPlanoContas.
    ''' </summary>
    Private _resumosFiscalPlanoContas As Dictionary(Of String, String) = New Dictionary(Of String, String)

    ''' <summary>
    ''' Key is cap, provisioning type, step, credit/debit action and history type joined with no
    ''' separator, for example parts "10", "P", "2", "D" and type 1 give "10P2D1"; the value is the
    ''' history description Desc_cger.
    ''' </summary>
    Private _HistoricosPersonalizacaoCap As Dictionary(Of String, String) = New Dictionary(Of String, String)

    Private _ListaTaskProcessamentoContabil As List(Of Task) = New List(Of Task)

    Public Sub AguardaTerminoOperacaoBD()
    End Sub

    ''' <summary>
    ''' Both helpers Clear their dictionary before refilling, so calling this again for another
    ''' mask, year or company replaces the earlier data rather than merging with it.
    ''' </summary>
    Public Sub InicializaDadosProcLancContabeis(mascara As Integer, anoFiscal As Integer, empresa As Integer)
        Try
            ' Popula dicionários que serão utilizados no processamento contábil.
            InicializaDadosProcLancContabeisResumoFiscalPlanoContas(mascara, anoFiscal)
            InicializaDadosProcLancContabeisHistoricoPersonalizacaoCap(anoFiscal, empresa)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ConsultarResumoFiscalPlanoContas(resumoFiscal As String) As String
        Try
            ' Tabs and CR-LF pairs are removed and the text trimmed, then uppercased, so " abc"
            ' plus a tab finds the entry stored as "ABC". A Nothing argument fails at Replace and
            ' the exception propagates.
            resumoFiscal = resumoFiscal.Replace(vbTab, "").Replace(vbCrLf, "").Trim()
            If _resumosFiscalPlanoContas.ContainsKey(UCase(resumoFiscal)) Then
                Return _resumosFiscalPlanoContas(UCase(resumoFiscal))
            End If
            ' No match yields an empty string rather than Nothing, so callers test for "".
            Return ""
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub AdicionaResumoFiscalPlanoContasDicionario(resumoFiscal As String, contaContabil As String)
        Try
            ' Dictionary.Add throws ArgumentException when the uppercased summary is already
            ' present, unlike the loader, which skips duplicates.
            _resumosFiscalPlanoContas.Add(UCase(resumoFiscal), contaContabil)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ConsultarHistoricoPersonalizacaoCap(cap As String, tipoProvisionamento As String, etapa As String, acao As String, tipoHistoricoPadrao As Byte, Optional usarHistoricoGeralComoDafault As Boolean = True) As String
        Try
            Dim chaveHistoricoPadrao As StringBuilder = New StringBuilder()

            ' The key must match the loader's concatenation of the same five columns, in the same
            ' order, for the lookup to hit.
            chaveHistoricoPadrao.Append(String.Format("{0}{1}{2}{3}{4}", cap, tipoProvisionamento, etapa, acao, tipoHistoricoPadrao))
            If _HistoricosPersonalizacaoCap.ContainsKey(chaveHistoricoPadrao.ToString()) Then
                Return _HistoricosPersonalizacaoCap(chaveHistoricoPadrao.ToString())
            Else
                ' Fallback: when no entry exists for the requested history type, type 0 is tried
                ' as the general default unless usarHistoricoGeralComoDafault is False. For
                ' example, type 3 missing but type 0 present returns the type-0 description.
                If usarHistoricoGeralComoDafault AndAlso _HistoricosPersonalizacaoCap.ContainsKey(String.Format("{0}{1}{2}{3}{4}", cap, tipoProvisionamento, etapa, acao, 0)) Then
                    Return _HistoricosPersonalizacaoCap(String.Format("{0}{1}{2}{3}{4}", cap, tipoProvisionamento, etapa, acao, 0))
                Else
                    Return ""
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region " Inicializações de dados para melhoria de performance "

    Private Sub InicializaDadosProcLancContabeisResumoFiscalPlanoContas(mascara As Integer, anoFiscal As Integer)
        Dim tabelaResumoFiscalPlanoContas As DataTable
        Dim planoContas As PlanoContas

        Try
            planoContas = New PlanoContas()
            ' Only the summary/account pair is selected, distinct, for the given mask and fiscal
            ' year, leaving out rows whose summary is "-1".
            planoContas.Query.AddResultColumn("ResCnt_plc")
            planoContas.Query.AddResultColumn("Conta_plc")
            planoContas.Where.NumMsc_plc.Value = mascara
            planoContas.Where.Ano_plc.Value = anoFiscal
            planoContas.Where.ResCnt_plc.Operator = WhereParameter.Operand.NOT_EQUAL
            planoContas.Where.ResCnt_plc.Value = "-1"
            planoContas.Query.Distinct = True
            planoContas.Query.Load("AND")
            tabelaResumoFiscalPlanoContas = planoContas.GetDataTable("")

            _resumosFiscalPlanoContas.Clear()
            For Each resumoFiscalPlanoContas As DataRow In tabelaResumoFiscalPlanoContas.Rows
                ' Distinct applies to the pair, so a summary can still arrive with several
                ' accounts or differ only in case; after uppercasing, the first row wins and later
                ' ones are ignored.
                If Not _resumosFiscalPlanoContas.ContainsKey(UCase(resumoFiscalPlanoContas("ResCnt_plc"))) Then
                    _resumosFiscalPlanoContas.Add(UCase(resumoFiscalPlanoContas("ResCnt_plc")), resumoFiscalPlanoContas("Conta_plc"))
                End If
            Next
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub InicializaDadosProcLancContabeisHistoricoPersonalizacaoCap(anoFiscal As Integer, empresa As Integer)
        Dim historicosPersonalizacaoCap As DataTable
        Dim _HistoricoPadrao_PersoCap As HistoricoPadrao_PersoCap
        Dim chaveHistoricoPadrao As StringBuilder

        Try
            _HistoricoPadrao_PersoCap = New HistoricoPadrao_PersoCap()

            chaveHistoricoPadrao = New StringBuilder()

            _HistoricoPadrao_PersoCap.Query.AddResultColumn("Desc_cger")
            _HistoricoPadrao_PersoCap.Query.AddResultColumn("CapPer_CgerPer")
            _HistoricoPadrao_PersoCap.Query.AddResultColumn("ProvRealPer_CgerPer")
            _HistoricoPadrao_PersoCap.Query.AddResultColumn("EtapaPer_CgerPer")
            _HistoricoPadrao_PersoCap.Query.AddResultColumn("CredDebPer_CgerPer")
            _HistoricoPadrao_PersoCap.Query.AddResultColumn("TipoCger_CgerPer")
            ' The inner join to HistoricoPadrao on CodigoCger_CgerPer = Codigo_cger supplies
            ' Desc_cger, so personalizations without a matching standard history are not loaded.
            _HistoricoPadrao_PersoCap.Joins.Add("HistoricoPadrao", DAL.JoinParameter.enumJoinType.InnerJoin)
            _HistoricoPadrao_PersoCap.Joins("HistoricoPadrao").CodigoCger_CgerPer.JoinColumn = "Codigo_cger"
            _HistoricoPadrao_PersoCap.Where.EmpresaPer_CgerPer.Value = empresa
            _HistoricoPadrao_PersoCap.Where.AnoPer_CgerPer.Value = anoFiscal
            _HistoricoPadrao_PersoCap.Query.Load("AND")
            historicosPersonalizacaoCap = _HistoricoPadrao_PersoCap.GetDataTable("")

            _HistoricosPersonalizacaoCap.Clear()
            chaveHistoricoPadrao = New StringBuilder()
            For Each historicopersonalizacaocap As DataRow In historicosPersonalizacaoCap.Rows
                ' One builder is reused across rows, so it is cleared before each key is
                ' assembled.
                chaveHistoricoPadrao.Clear()
                chaveHistoricoPadrao.Append(historicopersonalizacaocap("CapPer_CgerPer") & historicopersonalizacaocap("ProvRealPer_CgerPer") & historicopersonalizacaocap("EtapaPer_CgerPer") & historicopersonalizacaocap("CredDebPer_CgerPer") & historicopersonalizacaocap("TipoCger_CgerPer"))
                ' When two rows produce the same key, the first description read is kept.
                If Not _HistoricosPersonalizacaoCap.ContainsKey(chaveHistoricoPadrao.ToString()) Then
                    _HistoricosPersonalizacaoCap.Add(chaveHistoricoPadrao.ToString(), historicopersonalizacaocap("Desc_cger"))
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "ExcluirLancSocietariosMapaProcSocietarioAposProcMapa"
    ''' <summary>
    ''' Returns "" on success, or a message explaining the refusal when the period check fails.
    ''' Database errors propagate to the caller.
    ''' </summary>
    Public Function ExcluirLancSocietariosMapaProcSocietarioAposProcMapa(projetoMapa As Integer, tipoLancamento As String, dataInicioLancamentos As DateTime, dataFimLancamentos As DateTime) As String
        Try

            Dim _LancSocietario As LancSocietario = New LancSocietario()
            Dim mapaProjeto As MapaProjeto = New MapaProjeto()
            Dim query As StringBuilder = New StringBuilder()
            Dim _fechamentofiscal As GerFechamFiscal = New GerFechamFiscal()
            Dim resultado As ResultadoExecucao = New ResultadoExecucao()
            Dim listaTiposLancamento As String = MontarListaTiposLancamento(tipoLancamento)

            ' The project's company is read first because every DELETE below is restricted to it.
            mapaProjeto.Query.AddResultColumn(mapaProjeto.ColumnNames.Empresa_mpprj)
            mapaProjeto.Where.Num_mpprj.Value = projetoMapa
            mapaProjeto.Query.Distinct = True
            mapaProjeto.Query.Load()

            ' A failed result aborts before any DELETE, so nothing is removed for a month the
            ' check rejects. The remaining arguments are fixed values.
            resultado = _fechamentofiscal.FechouCaixaContabil(dataInicioLancamentos, LancContabElement.enumTipoProcesLancamento.ATIVO_IMOBILIZADO, mapaProjeto.Empresa_mpprj, dataInicioLancamentos, CapElement._enumTipoProvisão.Real, 0, "", 1)
            If Not resultado.Sucesso Then
                Return $"Não é possível excluir os lançamentos Societários para o projeto {projetoMapa} da empresa {mapaProjeto.Empresa_mpprj} no mês {dataInicioLancamentos.ToString("MM/yyyy")}: {resultado.Mensagem}"
            End If

            query.Clear()
            query.AppendLine("DELETE FROM IdentificadorLancContabil ")
            query.AppendLine("FROM IdentificadorLancContabil ")
            query.AppendLine("INNER JOIN LancSocietario ")
            query.AppendLine("   ON LancSocietario.Num_ls = IdentificadorLancContabil.NumLs_ilc ")
            query.AppendLine("   AND LancSocietario.TipoProc_ls = IdentificadorLancContabil.TipoProcessamento_ilc ")
            query.AppendLine("   AND LancSocietario.Empresa_ls = IdentificadorLancContabil.EmpresaLs_ilc ")
            query.AppendLine($"WHERE IdentificadorLancContabil.EmpresaLs_ilc = {mapaProjeto.Empresa_mpprj} ")
            ' Postings with no map project (NULL) are deleted along with those of projetoMapa.
            query.AppendLine($"  AND (LancSocietario.NumMpprj_ls = {projetoMapa} OR LancSocietario.NumMpprj_ls IS NULL) ")
            ' A DateTime compared with Nothing tests against its default value, so leaving the
            ' start date unset drops the date filter and every date matches.
            If dataInicioLancamentos <> Nothing Then
                query.AppendLine($"   AND IdentificadorLancContabil.Data_ilc BETWEEN {FormatarDataBD(dataInicioLancamentos)} AND {FormatarDataBD(dataFimLancamentos)} ")
            End If
            ' The list comes from MontarListaTiposLancamento, already quoted and escaped.
            query.AppendLine($"   AND IdentificadorLancContabil.TipoProcessamento_ilc IN ( {listaTiposLancamento}) ")

            _LancSocietario.ExecuteSql(query.ToString, Nothing, CommandTypeEnum.adCmdText)

            'Sem a tabela de identificadores é possível excluir os lançamentos
            query.Clear()
            query.AppendLine("DELETE FROM LancSocietario ")
            query.AppendLine("FROM LancSocietario ")
            query.AppendLine($"WHERE Empresa_ls = {mapaProjeto.Empresa_mpprj} ")
            query.AppendLine($"   AND (NumMpprj_ls = {projetoMapa} OR NumMpprj_ls IS NULL) ")
            If dataInicioLancamentos <> Nothing Then
                query.AppendLine($"   AND Data_ls BETWEEN {FormatarDataBD(dataInicioLancamentos)} AND {FormatarDataBD(dataFimLancamentos)} ")
            End If
            query.AppendLine($"   AND TipoProc_ls IN ( {listaTiposLancamento}) ")

            ' Runs after the identifier delete, so no identifier row is left pointing at a removed
            ' posting.
            _LancSocietario.ExecuteSql(query.ToString, Nothing, CommandTypeEnum.adCmdText)

            'Sem a tabela de identificadores é possível excluir os lançamentos
            query.Clear()
            ' The third delete removes type '42' postings for the company and period regardless of
            ' map project and of tipoLancamento.
            query.AppendLine("DELETE FROM LancSocietario ")
            query.AppendLine($"WHERE Empresa_ls = {mapaProjeto.Empresa_mpprj} ")
            If dataInicioLancamentos <> Nothing Then
                query.AppendLine($"   AND Data_ls BETWEEN {FormatarDataBD(dataInicioLancamentos)} AND {FormatarDataBD(dataFimLancamentos)} ")
            End If
            query.AppendLine("   AND TipoProc_ls = '42'")

            _LancSocietario.ExecuteSql(query.ToString, Nothing, CommandTypeEnum.adCmdText)

            'Procedimento de exclusão concluído
            Return ""
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns a comma list into quoted SQL literals. Example: "'A', B ,," splits into "'A'", " B ",
    ''' "" and ""; the first loses its outer quotes once and becomes 'A', the second is trimmed to
    ''' 'B', and the empty items are dropped, giving "'A', 'B'". Inner quotes are doubled, so O'X
    ''' becomes 'O''X'. Nothing returns "".
    ''' </summary>
    Private Function MontarListaTiposLancamento(tipoLancamento As String) As String
        Dim itens As List(Of String) = New List(Of String)
        If tipoLancamento Is Nothing Then
            Return ""
        End If
        For Each item As String In tipoLancamento.Split(","c)
            Dim valor As String = item.Trim()
            If valor.Length >= 2 AndAlso valor.StartsWith("'") AndAlso valor.EndsWith("'") Then
                valor = valor.Substring(1, valor.Length - 2)
            End If
            If valor.Length > 0 Then
                itens.Add("'" & valor.Replace("'", "''") & "'")
            End If
        Next
        Return String.Join(", ", itens)
    End Function
#End Region

#End Region

End Class
