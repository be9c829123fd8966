' Gathers accounting data operations: SPED block rows are buffered in memory and bulk-inserted on
' background tasks, CAP and history columns are changed with hand-built UPDATE statements, and
' masks, companies, chart accounts, balances, balance-sheet and DRE figures are read through
' entity queries or SQL text. For SPED, IniciaGeracaoSPED resets state, the AdicionaLinha methods
' fill the current buffer, GravaBlocoSPed hands it to a task and starts a new buffer,
' AguardaTerminoGravacaoSPED waits for all tasks, and RetornaErroGravacaoSped then reports the
' stored failure. ConsultaGrupoDRE creates session temporary tables on the Cnuau connection that
' its returned SQL reads.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB

<ComClass()>
Public Class GerContabil
    Implements IDisposable

    ''' <summary>
    ''' Lazily creates one SqlClientEntity on first read and keeps it in a Shared field, so every
    ''' GerContabil instance, and every report query below that calls LoadSqlRecordset, goes through
    ''' the same entity object for the life of the process.
    ''' </summary>
    Protected Shared ReadOnly Property SQLExecutar As DAL.SqlClientEntity
        Get
            If SQLExecutarValue Is Nothing Then
                SQLExecutarValue = New DAL.SqlClientEntity
            End If
            Return SQLExecutarValue
        End Get
    End Property

    ''' <summary>
    ''' Backing field for SQLExecutar; it stays Nothing until the property is read the first time,
    ''' and nothing in this class sets it back to Nothing, including Dispose.
    ''' </summary>
    Private Shared SQLExecutarValue As DAL.SqlClientEntity

    ' Methods delcaration 

#Region "BULK INSERT DO SPED"

    ''' <summary>
    ''' Holds every background insert task started by GravaBlocoSPed since the last
    ''' IniciaGeracaoSPED; AguardaTerminoGravacaoSPED waits on exactly this list, so a task removed
    ''' from it is no longer awaited.
    ''' </summary>
    Private taskList As New List(Of Task)
    ''' <summary>
    ''' Written by the background insert routines when their Try block fails. Each failure
    ''' overwrites the previous text, so after several failed tasks only the message of whichever
    ''' finished last remains.
    ''' </summary>
    Private _spedException As String = ""

    ''' <summary>
    ''' One row destined for the plan-of-accounts SPED table; its four properties become the ID,
    ''' Conta_sped, Obra_sped and Aglutinador_sped columns built in ProcessaInsertBlocoPlanoContas,
    ''' in that order.
    ''' </summary>
    Private Class BlocoPlanoContasSPED
        Public Property ID As Integer
        Public Property ContaSped As String
        Public Property ObraSped As String
        Public Property Aglutinador As String

    End Class

    ''' <summary>
    ''' One row destined for the SPED block table; ID, BlocoSped, CampoSped and Contador become the
    ''' ID, Bloco_sped, Campo_sped and Contador columns built in ProcessaInsertBlocoECD.
    ''' </summary>
    Private Class BlocoSPED
        Public Property ID As Integer
        Public Property BlocoSped As String
        Public Property CampoSped As String
        Public Property Contador As Integer
    End Class

    ''' <summary>
    ''' Current buffer for plan-of-accounts rows. GravaBlocoSPed replaces this reference with a new
    ''' list instead of clearing it, so the list already handed to a task is never modified by later
    ''' additions.
    ''' </summary>
    Private _ListBlocoPlanoContas As New List(Of BlocoPlanoContasSPED)
    ''' <summary>
    ''' Current buffer for block rows, handled the same way as _ListBlocoPlanoContas: replaced, not
    ''' cleared, each time GravaBlocoSPed(False, ...) sends it to a task.
    ''' </summary>
    Private _ListBlocosGeracao As New List(Of BlocoSPED)
    Private _stackBlocoPlanoContas As New Stack(Of List(Of BlocoPlanoContasSPED))
    Private _stackBlocosGeracao As New Stack(Of List(Of BlocoSPED))

    ''' <summary>
    ''' Prepares a new SPED run by forgetting earlier tasks, the stored error and both buffers. Call
    ''' it only after AguardaTerminoGravacaoSPED has returned for the previous run, because clearing
    ''' taskList means tasks still running are no longer covered by the next wait.
    ''' </summary>
    Public Sub IniciaGeracaoSPED()

        taskList.Clear()
        _spedException = ""
        
        ' Clear acts on the current buffer objects only; lists already passed to tasks were
        ' detached from these fields by GravaBlocoSPed, so pending inserts keep their rows.
        _ListBlocoPlanoContas.Clear()
        _ListBlocosGeracao.Clear()

    End Sub

    ''' <summary>
    ''' Executa uma Sintaxe SQL diretamente retornando o número de linhas afetado pelo Execute
    ''' </summary>
    ''' <param name="Sintaxe">Sintaxe SQL a ser executada</param>
    ''' <param name="Tempo">Tempo em Segundos</param>
    Public Sub ExecuteSQL(Sintaxe As String, Optional Tempo As Integer = 0, Optional ByRef quantidadeAlterada As Integer = 0)
        ' Opens a separate connection for each call rather than using the shared SQLExecutar
        ' entity, executes the statement and closes that connection; exceptions are rethrown
        ' unchanged to the caller.
        Try
            Dim cnUau As UAUADODB.Connection = Talledex.UAU.DAL.UAUADODBUtil.OPENSqlConnection(New UAUADODB.Connection, True, True)
            Dim tempoExecucao As Integer

            tempoExecucao = cnUau.CommandTimeout
            ' A Tempo of zero or less keeps the connection's own command timeout; only a positive
            ' value replaces it, for example Tempo = 600 allows ten minutes.
            If Tempo > 0 Then
                cnUau.CommandTimeout = Tempo
            End If

            Dim rst As Recordset

            ' The second argument of Execute receives the count of rows the statement touched, and
            ' because quantidadeAlterada is ByRef the caller sees that count after the call
            ' returns.
            rst = cnUau.Execute(Sintaxe, quantidadeAlterada)

            cnUau.Close()
        Catch ex As Exception
            Throw
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Read this after AguardaTerminoGravacaoSPED: the insert routines run on other threads and
    ''' store their failure here instead of throwing, so reading earlier can miss a failure that has
    ''' not happened yet.
    ''' </summary>
    Public Function RetornaErroGravacaoSped() As String
        Return _spedException
    End Function

    Public Sub AguardaTerminoGravacaoSPED()
        ' WhenAll over the current taskList produces one task that completes when all of them have
        ' completed; with an empty list it is already complete and Wait returns at once.
        Dim taskAWait = Task.WhenAll(taskList)
        Try
            ' Blocks the calling thread. Exceptions raised inside the insert routines' Try blocks
            ' were already caught and stored, so they do not reach here; anything thrown outside
            ' those blocks arrives wrapped in an AggregateException and is rethrown.
            taskAWait.Wait()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function RetornaNovoIdentificador() As String
        ' Each call yields a new random GUID in its standard 36-character hyphenated text form,
        ' for example usable as a unique key for a generation run.
        Return Guid.NewGuid.ToString()
    End Function


    ''' <summary>
    ''' Appends one block row to the current buffer; nothing reaches the database until
    ''' GravaBlocoSPed is called with EhPlanoContas = False. Rows keep the order in which they were
    ''' added.
    ''' </summary>
    Public Sub AdicionaLinhaInsertBlocosSPED(ID As Integer, BlocoSped As String, CampoSped As String, Contador As Integer)
        Try
            Dim novoBloco As New BlocoSPED()
            novoBloco.ID = ID
            novoBloco.BlocoSped = BlocoSped
            novoBloco.CampoSped = CampoSped
            novoBloco.Contador = Contador

            _ListBlocosGeracao.Add(novoBloco)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Appends one plan-of-accounts row to the current buffer; it is written only when
    ''' GravaBlocoSPed is called with EhPlanoContas = True.
    ''' </summary>
    Public Sub AdicionaLinhaInsertBlocoSPEDPlanoContas(ID As Integer, ContaSped As String, ObraSped As String, Aglutinador As String)
        Try
            Dim blocoSPedPlanoContas As New BlocoPlanoContasSPED()
            blocoSPedPlanoContas.ID = ID
            blocoSPedPlanoContas.ContaSped = ContaSped
            blocoSPedPlanoContas.ObraSped = ObraSped
            blocoSPedPlanoContas.Aglutinador = Aglutinador

            _ListBlocoPlanoContas.Add(blocoSPedPlanoContas)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Counts rows waiting in the current plan-of-accounts buffer; it drops to 0 right after
    ''' GravaBlocoSPed(True, ...) because that call swaps in a new list.
    ''' </summary>
    Public Function RetornaQuantidadeInsertBlocoPlanoContas() As Integer
        Return _ListBlocoPlanoContas.Count
    End Function

    ''' <summary>
    ''' Counts rows waiting in the current block buffer; it drops to 0 right after
    ''' GravaBlocoSPed(False, ...) swaps in a new list.
    ''' </summary>
    Public Function RetornaQuantidadeInsertBlocos() As Integer
        Return _ListBlocosGeracao.Count
    End Function


    ''' <summary>
    ''' Runs on a thread-pool task started by GravaBlocoSPed. It copies the handed list into a
    ''' DataTable named after the target table and sends it in one bulk insert; an empty list sends
    ''' nothing, and a failure only records its message in _spedException.
    ''' </summary>
    Private Sub ProcessaInsertBlocoPlanoContas(nomeTabela As String, listaInsert As List(Of BlocoPlanoContasSPED))

        Dim ub As New UAUBulkApi("")
        Dim dt As New DataTable(nomeTabela)
        ' Works on its own copy of the list, so the rows sent are the ones present when the task
        ' began reading.
        Dim bulkListaInsert As List(Of BlocoPlanoContasSPED) = New List(Of BlocoPlanoContasSPED)(listaInsert)

        Try
            If bulkListaInsert.Count > 0 Then

                ' Rows are added positionally below, so the argument order in Rows.Add must stay
                ' aligned with this column order and these column types.
                dt.Columns.Add("ID", GetType(System.Int32))
                dt.Columns.Add("Conta_sped", GetType(System.String))
                dt.Columns.Add("Obra_sped", GetType(System.String))
                dt.Columns.Add("Aglutinador_sped", GetType(System.String))

                For Each item In bulkListaInsert
                    dt.Rows.Add(item.ID, item.ContaSped, item.ObraSped, item.Aglutinador)
                Next
                ' dt.TableName is the nomeTabela given to the DataTable constructor, so the rows
                ' go to the table the caller named in GravaBlocoSPed.
                ub.BulkInsert(dt, dt.TableName, Nothing, Nothing, True)

            End If
        Catch ex As Exception
            ' Only the message text is kept; the exception itself, its type and stack trace are
            ' discarded and the task completes normally.
            _spedException = ex.Message
        Finally
            dt = Nothing

            bulkListaInsert = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as ProcessaInsertBlocoPlanoContas for block rows: copy the handed list, build a
    ''' four-column DataTable (ID and Contador as Int32, the two SPED texts as String), bulk insert
    ''' it into nomeTabela, and store any failure message instead of throwing.
    ''' </summary>
    Private Sub ProcessaInsertBlocoECD(nomeTabela As String, listaInsert As List(Of BlocoSPED))

        Dim ub As New UAUBulkApi("")
        Dim dt As New DataTable(nomeTabela)
        Dim bulkListaInsert As List(Of BlocoSPED) = New List(Of BlocoSPED)(listaInsert)

        Try
            If bulkListaInsert.Count > 0 Then
                'cria as colunas
                dt.Columns.Add("ID", GetType(System.Int32))
                dt.Columns.Add("Bloco_sped", GetType(System.String))
                dt.Columns.Add("Campo_sped", GetType(System.String))
                dt.Columns.Add("Contador", GetType(System.Int32))

                For Each item In bulkListaInsert
                    dt.Rows.Add(item.ID, item.BlocoSped, item.CampoSped, item.Contador)
                Next

                ' The target name passed here equals dt.TableName, since the DataTable was created
                ' with nomeTabela.
                ub.BulkInsert(dt, nomeTabela, Nothing, Nothing, True)
            End If
        Catch ex As Exception
            ' A later failing task overwrites this message, so only one failure text survives per
            ' run.
            _spedException = ex.Message
        Finally
            dt = Nothing

            bulkListaInsert = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Flushes one of the two buffers asynchronously: EhPlanoContas selects which buffer goes to
    ''' which insert routine, and the other buffer is left untouched. Example: after three
    ''' AdicionaLinhaInsertBlocosSPED calls, GravaBlocoSPed(False, "T") starts a task holding those
    ''' three rows and RetornaQuantidadeInsertBlocos returns 0.
    ''' </summary>
    Public Sub GravaBlocoSPed(EhPlanoContas As Boolean, NomeTabela As String)
        ' The current lists are captured in locals before the fields are replaced; the lambdas
        ' close over these locals, so a task that starts late still sees the full list and not the
        ' new empty one.
        Dim listaPlanoContas As List(Of BlocoPlanoContasSPED) = _ListBlocoPlanoContas
        Dim listaBlocos As List(Of BlocoSPED) = _ListBlocosGeracao
        Dim taskTrabalho As Task
            
        If EhPlanoContas Then
            ' The task is started before the field is reassigned, and the reassignment gives
            ' subsequent AdicionaLinha calls a fresh list while the task reads the old one.
            taskTrabalho = Task.Run(Sub() ProcessaInsertBlocoPlanoContas(NomeTabela, listaPlanoContas))
            _ListBlocoPlanoContas = New List(Of BlocoPlanoContasSPED)
        Else
            taskTrabalho = Task.Run(Sub() ProcessaInsertBlocoECD(NomeTabela, listaBlocos))
            _ListBlocosGeracao = New List(Of BlocoSPED)
        End If

        ' Registering the task is what lets AguardaTerminoGravacaoSPED wait for it and lets the
        ' caller learn of failures through RetornaErroGravacaoSped.
        taskList.Add(taskTrabalho)
    End Sub

#End Region

#Region "Plano de Contas"

    ''' <summary>
    ''' Sets the same Cap value in two tables: on the single Itens_Proc row of the given insumo, and
    ''' on the ContasPagas rows of the whole process. Both statements go through the CAP entity's
    ''' ExecuteSql and exceptions are rethrown.
    ''' </summary>
    Public Sub AtualizaCapItemProcesso(Empresa As Integer, Obra As String, NumeroProcesso As Integer, Insumo As String, Cap As String)
        Dim cnAtualiza As String

        Try

            Dim itensProcesso As CAP = New CAP

            ' Text values are embedded as SQL literals with each single quote doubled, so an Obra
            ' of A'B is written as 'A''B'; the integer keys are inserted as plain numbers.
            cnAtualiza = $"UPDATE Itens_Proc
                   SET
	               CapInsProc_Item = '{Replace(Cap, "'", "''")}'
                   WHERE Empresa_item = {Empresa} AND ObraProc_Item = '{Replace(Obra, "'", "''")}' 
                   AND NumProc_Item = {NumeroProcesso} AND CodInsProc_Item = '{Replace(Insumo, "'", "''")}' "

            itensProcesso.ExecuteSql(cnAtualiza)

            ' This filter has no insumo column, so every ContasPagas row of the process receives
            ' the new Cap, not only the rows tied to the insumo updated above.
            cnAtualiza = $"UPDATE ContasPagas
                   SET
	               Cap_Pag = '{Replace(Cap, "'", "''")}'
                   WHERE Empresa_pag = {Empresa} AND ObraProc_Pag = '{Replace(Obra, "'", "''")}' 
                   AND NumProc_Pag = {NumeroProcesso} "

            itensProcesso.ExecuteSql(cnAtualiza)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Writes one history text into HistLanc_Proc of every Parc_Proc row matching company, obra and
    ''' process number, with single quotes in the history and obra doubled.
    ''' </summary>
    Public Sub AtualizaHistoricoContabilPrcoesso(Empresa As Integer, Obra As String, NumeroProcesso As Integer, Historico As String)
        Dim cnAtualiza As String
        Dim processos As CAP

        Try
            processos = New CAP

            cnAtualiza = $"UPDATE Parc_Proc
                    SET    HistLanc_Proc = '{Replace(Historico, "'", "''")}' 
                    WHERE  Empresa_proc = {Empresa}
                    AND Obra_Proc = '{Replace(Obra, "'", "''")}'
                    AND Num_Proc = {NumeroProcesso}"

            processos.ExecuteSql(cnAtualiza)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns an entity loaded with Codigo_cger and Desc_cger aliased as Codigo and Descricao,
    ''' with no filter; which table is read depends on the CAP entity's own mapping.
    ''' </summary>
    Public Function ListarCaps() As CAP
        Dim planoContasCaps As New CAP

        planoContasCaps.Query.AddResultColumn("Codigo_cger", "Codigo")
        planoContasCaps.Query.AddResultColumn("Desc_cger", "Descricao")
        planoContasCaps.Query.Load("AND")

        Return planoContasCaps
    End Function

    ''' <summary>
    ''' Same two columns and aliases as ListarCaps, but read through the HistoricoPadrao entity, so
    ''' the table comes from that entity's mapping.
    ''' </summary>
    Public Function ListarHistoricos() As HistoricoPadrao
        Dim historicoPadrao As New HistoricoPadrao()

        historicoPadrao.Query.AddResultColumn("Codigo_cger", "Codigo")
        historicoPadrao.Query.AddResultColumn("Desc_cger", "Descricao")
        historicoPadrao.Query.Load("AND")

        Return historicoPadrao
    End Function

    ''' <summary>
    ''' Loads GrupoAtivoPassivo_bal and BalancoPersonalizado_bal of the Balanco rows for one year,
    ''' mask number and Tipo_bal value; an unmatched combination returns an entity with no rows.
    ''' </summary>
    Public Function BuscarGrupoAtivoBalancoPersonalizado(mascaraEmpresa As Long, IntAno As Integer, grupoAtivo As String) As Balanco
        Dim balanco As Balanco
        Try
            balanco = New Balanco
            balanco.Query.AddResultColumn(_Balanco.ColumnNames.GrupoAtivoPassivo_bal)
            balanco.Query.AddResultColumn(_Balanco.ColumnNames.BalancoPersonalizado_bal)
            balanco.Where.Ano_bal.Value = IntAno
            balanco.Where.NumMsc_bal.Value = mascaraEmpresa
            balanco.Where.Tipo_bal.Value = grupoAtivo
            balanco.Query.GenerateSQL("AND")

            balanco.Query.Load("AND")

            Return balanco

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Searches chart accounts of one company and year, joining PlanoContas to MascaraGeralEmpresa
    ''' on mask number and year to find the mask the company uses that year. At most
    ''' limitarRetornoEm rows come back; a value of 0 produces TOP 0 and therefore no rows.
    ''' </summary>
    Public Function ConsultarContasContabeis(empresa As Integer, ano As Integer, conta As String, descricaoConta As String, limitarRetornoEm As Integer) As PlanoContas
        Dim strSQL As New StringBuilder
        Dim contas As New PlanoContas

        Try

            strSQL.Append($"SELECT TOP {limitarRetornoEm}
                            pc.Conta_plc,
                            m.Empresa_mge,
                            pc.Desc_plc,
                            pc.ResCnt_plc,
                            pc.Ano_plc,
                            m.DataCad_mge ")

            strSQL.Append("From PlanoContas AS pc
                            INNER Join MascaraGeralEmpresa AS m ON
                            (m.NumMsc_mge = pc.NumMsc_plc
                            And pc.Ano_plc = m.Ano_mge) ")

            strSQL.Append($"WHERE m.Empresa_mge = {empresa}
                            AND pc.Ano_plc = {ano} ")

            ' When both filters are given they are OR-ed, so an account matching either passes;
            ' when only one is given it is AND-ed alone. The values go into LIKE unchanged, so the
            ' caller supplies wildcards: '1.1%' matches 1.1 and 1.1.02, while '1.1' matches only
            ' 1.1.
            If Not String.IsNullOrEmpty(conta) And Not String.IsNullOrEmpty(descricaoConta) Then
                strSQL.Append($" AND (pc.Conta_plc LIKE '{Replace(conta, "'", "''")}' OR pc.Desc_plc LIKE '{Replace(descricaoConta, "'", "''")}' )")
            Else
                If Not String.IsNullOrEmpty(conta) Then
                    strSQL.Append($" AND pc.Conta_plc LIKE '{Replace(conta, "'", "''")}' ")
                End If

                If Not String.IsNullOrEmpty(descricaoConta) Then
                    strSQL.Append($" AND pc.Desc_plc LIKE '{Replace(descricaoConta, "'", "''")}' ")
                End If
            End If

            contas.loadDefaultView(strSQL.ToString)

            Return contas

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Saldo de Contas"

    ''' <summary>
    ''' Returns debit and credit totals per company, account and fiscal month from both LancFiscal
    ''' and LancSocietario, for every month from January up to the month of mesAno in that year.
    ''' Each of the four UNION ALL branches tags its rows with 'D' or 'C' in creditodebito.
    ''' </summary>
    Public Function ConsultarSaldoDeContas(empresa As Integer, mesAno As DateTime, tipo As String) As LancFiscal
        Dim strSQL As New StringBuilder
        Dim saldoContas As New LancFiscal
        Dim mesReferencia As String

        Try

            ' mesAno becomes a quoted month/day/year literal, e.g. 15 March 2023 gives
            ' '03/15/2023', so YEAR() yields 2023 and MONTH() yields 3 and months 1 to 3 are
            ' summed.
            mesReferencia = Format(mesAno, "MM/dd/yyyy")

            ' tipo is inserted raw inside NOT IN (...), so the caller must pass a ready SQL list
            ' such as 1,2 or 'A','B'; empresa is a single integer, so IN holds one value.
            strSQL.Append($"SELECT Empresa_lf    AS empresa,
                               Conta_lf       AS conta,
                               'D'            AS creditodebito,
                               SUM(Valor_lf)  AS valor,
                               MesFisc_lf     AS data
                        FROM   LancFiscal
                        WHERE  Acao_lf = 'D'
                               AND Ano_lf = YEAR('{mesReferencia}')
                               AND MONTH(MesFisc_lf) <= MONTH('{mesReferencia}')
                               AND tipo_lf NOT IN ({tipo})
                               AND empresa_lf IN ({empresa})
                        GROUP BY
                               Empresa_lf,
                               Conta_lf,
                               MesFisc_lf
                        ")

            ' Mirror of the debit branch with Acao_lf = 'C'; UNION ALL keeps rows that look
            ' identical across branches instead of merging them.
            strSQL.Append($" UNION
                         ALL 
                        SELECT Empresa_lf     AS empresa,
                               Conta_lf       AS conta,
                               'C'            AS creditodebito,
                               SUM(Valor_lf)  AS valor,
                               MesFisc_lf     AS data
                        FROM   LancFiscal
                        WHERE  Acao_lf = 'C'
                               AND Ano_lf = YEAR('{mesReferencia}')
                               AND MONTH(MesFisc_lf) <= MONTH('{mesReferencia}')
                               AND tipo_lf NOT IN ({tipo})
                               AND Empresa_lf IN ({empresa})
                        GROUP BY
                               Empresa_lf,
                               Conta_lf,
                               MesFisc_lf ")

            ' The societário ledger uses its own _ls columns and ValLanc_ls as the amount, but the
            ' result columns keep the aliases of the first branch.
            strSQL.Append($" UNION
                         ALL 
                        SELECT Empresa_ls       AS empresa,
                               Conta_ls         AS conta,
                               'D'              AS creditodebito,
                               SUM(ValLanc_ls)  AS valor,
                               MesFisc_ls       AS data
                        FROM   LancSocietario
                        WHERE  Acao_ls = 'D'
                               AND Ano_ls = YEAR('{mesReferencia}')
                               AND MONTH(MesFisc_ls) <= MONTH('{mesReferencia}')
                               AND tipo_ls NOT IN ({tipo})
                               AND Empresa_ls IN ({empresa})
                        GROUP BY
                               Empresa_ls,
                               Conta_ls,
                               MesFisc_ls
                        ")

            ' The ORDER BY written in this last branch sorts the whole union, by the aliases
            ' empresa and conta defined in the first branch.
            strSQL.Append($" UNION
                         ALL 
                        SELECT Empresa_ls       AS empresa,
                               Conta_ls         AS conta,
                               'C'              AS creditodebito,
                               SUM(ValLanc_ls)  AS valor,
                               MesFisc_ls       AS data
                        FROM   LancSocietario
                        WHERE  Acao_ls = 'C'
                               AND Ano_ls = YEAR('{mesReferencia}')
                               AND MONTH(MesFisc_ls) <= MONTH('{mesReferencia}')
                               AND tipo_ls NOT IN ({tipo})
                               AND Empresa_ls IN ({empresa})
                        GROUP BY
                               Empresa_ls,
                               Conta_ls,
                               MesFisc_ls
                        ORDER BY
                               empresa          ASC,
                               conta            ASC")

            saldoContas.loadDefaultView(strSQL.ToString)

            Return saldoContas

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#Region "Contas de Recebimento"

    ''' <summary>
    ''' Changes one CAP column of one Recebidas row, but only when the general setting
    ''' watualizarcaprecebidacomdeposito reads exactly "Sim"; any other value leaves the row
    ''' unchanged without error.
    ''' </summary>
    Public Sub AtualizaCapParcelaRecebida(ColunaAAlterar As String, NumeroVenda As Integer, Obra As String, Empresa As Integer, TipoParcelamento As String, TipoRecebimento As String, NumeroParcela As Integer, NumeroParcelaGer As Integer, NovoValorCap As String)
        Dim cnAtualiza As String
        Dim getConfig As New GerConfiguracoesUAU

        Try
            Dim recebidas As New Recebidas()
            Dim atualizarCapRecebidas As String = getConfig.ConsultarConfigGerais("ConfGeral", "watualizarcaprecebidacomdeposito", "")
            If atualizarCapRecebidas = "Sim" Then
                cnAtualiza = "UPDATE Recebidas
                   SET "
                ' Quotes in the new value are doubled once here, before it is embedded in
                ' whichever SET clause is chosen below.
                NovoValorCap = Replace(NovoValorCap, "'", "''")

                ' Maps each accepted column name ending in _RPD to the matching Recebidas column
                ' ending in _Rec, e.g. CAPJUROS_RPD sets CapJuros_Rec; names are matched as
                ' written.
                Select Case ColunaAAlterar

                    Case "CAP_RPD"
                        cnAtualiza = cnAtualiza & String.Format("Cap_Rec = '{0}'", NovoValorCap)

                    Case "CAPCORRECAOATR_RPD"
                        cnAtualiza = cnAtualiza & String.Format("CapCorrecaoAtr_Rec = '{0}'", NovoValorCap)

                    Case "CAPJUROS_RPD"
                        cnAtualiza = cnAtualiza & String.Format("CapJuros_Rec = '{0}'", NovoValorCap)

                    Case "CAPCORRECAO_RPD"
                        cnAtualiza = cnAtualiza & String.Format("CapCorrecao_Rec = '{0}'", NovoValorCap)

                    Case "CAPMULTA_RPD"
                        cnAtualiza = cnAtualiza & String.Format("CapMulta_Rec = '{0}'", NovoValorCap)

                    Case "CAPJUROSATR_RPD"
                        cnAtualiza = cnAtualiza & String.Format("CapJurosAtr_Rec = '{0}'", NovoValorCap)

                    Case "CAPACRESCIMO_RPD"
                        cnAtualiza = cnAtualiza & String.Format("CapAcrescimo_Rec = '{0}'", NovoValorCap)

                    Case "CAPDESCONTO_RPD"
                        cnAtualiza = cnAtualiza & String.Format("CapDesconto_Rec = '{0}'", NovoValorCap)

                    Case "CAPDESCONTOANTEC_RPD"
                        cnAtualiza = cnAtualiza & String.Format("CapDescontoAntec_Rec = '{0}'", NovoValorCap)

                    Case "CAPTAXABOL_RPD"
                        cnAtualiza = cnAtualiza & String.Format("CapTaxaBol_Rec = '{0}'", NovoValorCap)

                    Case "CAPDESCONTOCUSTA_RPD"
                        cnAtualiza = cnAtualiza & String.Format("CapDescontoCusta_rec = '{0}'", NovoValorCap)

                    Case "CAPREPASSE_RPD"
                        cnAtualiza = cnAtualiza & String.Format("CapRepasse_Rec = '{0}'", NovoValorCap)

                    Case "CAPDESCONTOCONDICIONAL_RPD"
                        cnAtualiza = cnAtualiza & String.Format("CapDescontoCondicional_rec = '{0}'", NovoValorCap)

                    Case Else
                        ' An unknown column name leaves the method without running any update and
                        ' without raising an error.
                        Exit Sub

                End Select

                ' Placeholder {5} receives NumeroParcelaGer and {6} receives NumeroParcela,
                ' matching NumParcGer_Rec and NumParc_Rec; swapping these two arguments would
                ' update a different parcel.
                cnAtualiza = cnAtualiza & String.Format(" WHERE NumVend_Rec = {0} AND Obra_Rec = '{1}' AND  Empresa_Rec = {2}
                   AND ParcType_Rec = '{3}' AND Tipo_Rec = '{4}' 
                   AND NumParcGer_Rec = {5} AND NumParc_Rec = {6}", NumeroVenda, Replace(Obra, "'", "''"), Empresa, Replace(TipoParcelamento, "'", "''"), Replace(TipoRecebimento, "'", "''"), NumeroParcelaGer, NumeroParcela)

                recebidas.ExecuteSql(cnAtualiza)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Mascaras"
    ''' <summary>
    ''' Starts every mask query with the same five result columns; AddGroupByEOrderByMascara groups
    ''' by exactly these five, which collapses the duplicate rows the company and user joins
    ''' produce.
    ''' </summary>
    Private Function ColunasDaTabelaMascara() As Mascaras
        Dim consultaMascaras As New Mascaras

        Try
            consultaMascaras.Query.AddResultColumn("Num_msc")
            consultaMascaras.Query.AddResultColumn("Ano_msc")
            consultaMascaras.Query.AddResultColumn("Mascara_msc")
            consultaMascaras.Query.AddResultColumn("Descr_msc")
            consultaMascaras.Query.AddResultColumn("MostrarContaReduzida_msc")

            Return consultaMascaras
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' GROUP BY must list the same columns selected in ColunasDaTabelaMascara, since a selected
    ''' column missing from the grouping makes SQL Server reject the query; a change to one list
    ''' needs the same change in the other. Results come ordered by mask number.
    ''' </summary>
    Private Sub AddGroupByEOrderByMascara(ByRef consultaMascaras As Mascaras)
        Try

            consultaMascaras.Query.AddGroupBy("Num_msc")
            consultaMascaras.Query.AddGroupBy("Ano_msc")
            consultaMascaras.Query.AddGroupBy("Mascara_msc")
            consultaMascaras.Query.AddGroupBy("Descr_msc")
            consultaMascaras.Query.AddGroupBy("MostrarContaReduzida_msc")

            consultaMascaras.Query.AddOrderBy("Num_msc", WhereParameter.Dir.ASC)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds the user filter, an optional clause for masks without a company, and the year filter.
    ''' With mascarasComVinculo False the condition becomes (Usr_uo = 'user' OR Empresa_mge IS NULL)
    ''' AND the year test; with buscarTodosOsAnos True and anoFiscal 2023, masks of 2023 and every
    ''' earlier year pass.
    ''' </summary>
    Private Sub addWhereMascara(ByRef consultaMascaras As Mascaras,
                                anoFiscal As Integer,
                                usuarioLogado As String,
                                mascarasComVinculo As Boolean,
                                buscarTodosOsAnos As Boolean)
        ' The ObrUsr entity is used only to obtain its Usr_uo where-parameter object, which is
        ' then attached to the mask query.
        Dim consultaObraUsuario As New ObrUsr

        Try
            consultaObraUsuario.Where.Usr_uo.UseParameter = False
            ' UseParameter False embeds the value directly into the SQL, which is why the
            ' surrounding quotes are added by hand and inner quotes doubled.
            consultaObraUsuario.Where.Usr_uo.Value = "'" & Replace(usuarioLogado, "'", "''") & "'"

            ' The parentheses keep the OR inside one group, so masks without a company still have
            ' to meet the year filter added afterwards.
            consultaMascaras.Query.OpenParenthesis()
            consultaMascaras.Query.AddWhereParemeter(consultaObraUsuario.Where.Usr_uo)
            If Not mascarasComVinculo Then
                consultaMascaras.Query.AddWhereParemeter(WhereParameter.Conj.OR_, "Empresa_mge", SqlDbType.Int, WhereParameter.Operand.IS_NULL, DBNull.Value)
            End If

            consultaMascaras.Query.CloseParenthesis()
            consultaMascaras.Where.Ano_msc.UseParameter = False
            If buscarTodosOsAnos Then
                ' Without this branch Ano_msc keeps its default operator with anoFiscal as value;
                ' with it, the test becomes less than or equal, widening the result to earlier
                ' years.
                consultaMascaras.Where.Ano_msc.Operator = WhereParameter.Operand.LESS_THAN_OR_EQUAL_TO
            End If
            consultaMascaras.Where.Ano_msc.Value = anoFiscal

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Joins mask to company link on mask number and year, then company link to user grants on
    ''' Empresa_mge = Emp_uo. INNER joins keep only masks tied to a company the user may access;
    ''' LEFT joins also keep masks with no company, which addWhereMascara admits through its IS NULL
    ''' clause.
    ''' </summary>
    Private Sub addJoinMascara(ByRef consultaMascaras As Mascaras,
                                    mascarasComVinculo As Boolean)
        Try
            If mascarasComVinculo Then

                consultaMascaras.Joins.Add("MascaraGeralEmpresa", JoinParameter.enumJoinType.INNER_JOIN)
                consultaMascaras.Joins("MascaraGeralEmpresa").Num_msc.JoinColumn = "NumMsc_mge"
                consultaMascaras.Joins("MascaraGeralEmpresa").Ano_msc.JoinColumn = "Ano_mge"

                consultaMascaras.Joins.Add("ObrUsr", JoinParameter.enumJoinType.INNER_JOIN)
                consultaMascaras.Joins("ObrUsr").AddJoinCondition(consultaMascaras.Joins("MascaraGeralEmpresa"), MascaraGeralEmpresa.Parameters.Empresa_mge, WhereParameter.Operand.EQUAL).JoinColumn = "Emp_uo"
            Else
                consultaMascaras.Joins.Add("MascaraGeralEmpresa", JoinParameter.enumJoinType.LEFT_JOIN)
                consultaMascaras.Joins("MascaraGeralEmpresa").Num_msc.JoinColumn = "NumMsc_mge"
                consultaMascaras.Joins("MascaraGeralEmpresa").Ano_msc.JoinColumn = "Ano_mge"

                consultaMascaras.Joins.Add("ObrUsr", JoinParameter.enumJoinType.LEFT_JOIN)
                consultaMascaras.Joins("ObrUsr").AddJoinCondition(consultaMascaras.Joins("MascaraGeralEmpresa"), MascaraGeralEmpresa.Parameters.Empresa_mge, WhereParameter.Operand.EQUAL).JoinColumn = "Emp_uo"
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns masks linked to companies the user may access, restricted to the companies in
    ''' empresas, and runs the query through Load before returning the entity.
    ''' </summary>
    Public Function ConsultarMascaraPorEmpresa(anoFiscal As Integer,
                                               usuarioLogado As String,
                                               buscarTodosOsAnos As Boolean,
                                               empresas As String) As Mascaras
        Dim consultaMascaras As Mascaras
        Dim consultaObraUsuario As New ObrUsr
        Dim parametro As WhereParameter

        Try
            consultaMascaras = ColunasDaTabelaMascara()

            addJoinMascara(consultaMascaras, True)
            addWhereMascara(consultaMascaras, anoFiscal, usuarioLogado, True, buscarTodosOsAnos)

            ' With the IN operator and UseParameter False, empresas is embedded as a raw list, so
            ' it must read like 1,2,5; the AND conjunction places it after the user and year
            ' filters.
            parametro = New WhereParameter(MascaraGeralEmpresa.ColumnNames.Empresa_mge, MascaraGeralEmpresa.Parameters.Empresa_mge, WhereParameter.Operand.IN_)
            parametro.Value = empresas
            parametro.Conjuction = WhereParameter.Conj.AND_
            parametro.UseParameter = False

            consultaMascaras.Query.AddWhereParemeter(parametro)

            AddGroupByEOrderByMascara(consultaMascaras)

            consultaMascaras.Query.Load("AND")

            Return consultaMascaras
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses LEFT joins and the IS NULL clause, so masks with no company link are returned along
    ''' with those linked to the user's companies.
    ''' </summary>
    Public Function ConsultarMascaraPorPeriodo(anoFiscal As Integer,
                                               usuarioLogado As String,
                                               buscarTodosOsAnos As Boolean) As Mascaras
        Dim consultaMascaras As Mascaras

        Try
            consultaMascaras = ColunasDaTabelaMascara()

            addJoinMascara(consultaMascaras, False)
            addWhereMascara(consultaMascaras, anoFiscal, usuarioLogado, False, buscarTodosOsAnos)

            AddGroupByEOrderByMascara(consultaMascaras)

            consultaMascaras.Query.Load("AND")

            Return consultaMascaras
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Requires a company link the user may access, with no restriction on company or mask number.
    ''' </summary>
    Public Function ConsultarMascaraComVinculoPorPeriodo(anoFiscal As Integer,
                                                         usuarioLogado As String,
                                                         buscarTodosOsAnos As Boolean) As Mascaras
        Dim consultaMascaras As Mascaras
        Dim consultaObraUsuario As New ObrUsr

        Try
            consultaMascaras = ColunasDaTabelaMascara()

            addJoinMascara(consultaMascaras, True)
            addWhereMascara(consultaMascaras, anoFiscal, usuarioLogado, True, buscarTodosOsAnos)

            AddGroupByEOrderByMascara(consultaMascaras)

            consultaMascaras.Query.Load("AND")

            Return consultaMascaras
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same as the overload above, plus NumMsc_mge equal to numeroMascara, embedded as a number.
    ''' </summary>
    Public Function ConsultarMascaraComVinculoPorPeriodo(anoFiscal As Integer,
                                                         usuarioLogado As String,
                                                         buscarTodosOsAnos As Boolean,
                                                         numeroMascara As Integer) As Mascaras
        Dim consultaMascaras As Mascaras
        Dim consultaObraUsuario As New ObrUsr
        Dim parametro As WhereParameter

        Try
            consultaMascaras = ColunasDaTabelaMascara()

            addJoinMascara(consultaMascaras, True)
            addWhereMascara(consultaMascaras, anoFiscal, usuarioLogado, True, buscarTodosOsAnos)

            parametro = New WhereParameter(MascaraGeralEmpresa.ColumnNames.NumMsc_mge, MascaraGeralEmpresa.Parameters.NumMsc_mge, WhereParameter.Operand.EQUAL)
            parametro.Value = numeroMascara
            parametro.Conjuction = WhereParameter.Conj.AND_
            parametro.UseParameter = False

            consultaMascaras.Query.AddWhereParemeter(parametro)

            AddGroupByEOrderByMascara(consultaMascaras)

            consultaMascaras.Query.Load("AND")

            Return consultaMascaras
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "MascaraGeralEmpresa"

    ''' <summary>
    ''' Selects mask number and description, company code, name, CGC and registration type. All
    ''' three joins are INNER, so a company appears only when it has a mask row in MascaraPlcEmp,
    ''' exists in Empresas and has at least one ObrUsr grant.
    ''' </summary>
    Private Sub addColunasEmpresas(ByRef consultaEmpresas As MascaraGeralEmpresa)
        Try
            consultaEmpresas.Query.AddResultColumn("NumMsc_mge")
            consultaEmpresas.Query.AddResultColumn("Descr_msc")
            consultaEmpresas.Query.AddResultColumn("Empresa_mge")
            consultaEmpresas.Query.AddResultColumn("Desc_emp")
            consultaEmpresas.Query.AddResultColumn("CGC_emp")
            consultaEmpresas.Query.AddResultColumn("TipoInsc_emp")

            consultaEmpresas.Joins.Add("MascaraPlcEmp", JoinParameter.enumJoinType.INNER_JOIN)
            consultaEmpresas.Joins("MascaraPlcEmp").NumMsc_mge.JoinColumn = "Num_msc"
            consultaEmpresas.Joins("MascaraPlcEmp").Ano_mge.JoinColumn = "Ano_msc"

            consultaEmpresas.Joins.Add("Empresas", JoinParameter.enumJoinType.INNER_JOIN)
            consultaEmpresas.Joins("Empresas").Empresa_mge.JoinColumn = "Codigo_emp"

            consultaEmpresas.Joins.Add("ObrUsr", JoinParameter.enumJoinType.INNER_JOIN)
            consultaEmpresas.Joins("ObrUsr").Empresa_mge.JoinColumn = "Emp_uo"
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds the user and year filters, groups by the six selected columns, orders by mask then
    ''' company, and runs Load. Because the query executes here, callers must set any extra Where
    ''' values before calling this method.
    ''' </summary>
    Private Sub addWhereEGroupByEmpresas(ByRef consultaEmpresas As MascaraGeralEmpresa,
                                         anoFiscal As Integer,
                                         usuarioLogado As String)
        Dim consultaObraUsuario As New ObrUsr

        Try
            consultaObraUsuario.Where.Usr_uo.UseParameter = False
            ' Embedded literal: surrounding quotes added here and inner quotes doubled, since
            ' UseParameter is False.
            consultaObraUsuario.Where.Usr_uo.Value = "'" & Replace(usuarioLogado, "'", "''") & "'"

            consultaEmpresas.Query.AddWhereParemeter(consultaObraUsuario.Where.Usr_uo)

            consultaEmpresas.Where.Ano_mge.UseParameter = False
            consultaEmpresas.Where.Ano_mge.Value = anoFiscal

            ' Grouping by every selected column removes the repeats caused by a user having
            ' several ObrUsr rows for the same company.
            consultaEmpresas.Query.AddGroupBy("NumMsc_mge")
            consultaEmpresas.Query.AddGroupBy("Descr_msc")
            consultaEmpresas.Query.AddGroupBy("Empresa_mge")
            consultaEmpresas.Query.AddGroupBy("Desc_emp")
            consultaEmpresas.Query.AddGroupBy("CGC_emp")
            consultaEmpresas.Query.AddGroupBy("TipoInsc_emp")

            consultaEmpresas.Query.AddOrderBy("NumMsc_mge", WhereParameter.Dir.ASC)
            consultaEmpresas.Query.AddOrderBy("Empresa_mge", WhereParameter.Dir.ASC)

            consultaEmpresas.Query.Load("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Lists every mask and company pair of the fiscal year that the user may access.
    ''' </summary>
    Public Function ConsultarEmpresasPorPeriodo(anoFiscal As Integer,
                                                usuarioLogado As String) As MascaraGeralEmpresa
        Dim consultaEmpresas As New MascaraGeralEmpresa

        Try
            addColunasEmpresas(consultaEmpresas)

            addWhereEGroupByEmpresas(consultaEmpresas, anoFiscal, usuarioLogado)

            Return consultaEmpresas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The mask-number filter is set before addWhereEGroupByEmpresas, because that method runs the
    ''' query.
    ''' </summary>
    Public Function ConsultarEmpresasPorPeriodoEMascara(anoFiscal As Integer,
                                                usuarioLogado As String,
                                                numeroMascara As Integer) As MascaraGeralEmpresa
        Dim consultaEmpresas As New MascaraGeralEmpresa

        Try
            addColunasEmpresas(consultaEmpresas)

            consultaEmpresas.Where.NumMsc_mge.UseParameter = False
            consultaEmpresas.Where.NumMsc_mge.Value = numeroMascara

            addWhereEGroupByEmpresas(consultaEmpresas, anoFiscal, usuarioLogado)

            Return consultaEmpresas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' empresas is embedded raw after IN, so it must be a comma list of company codes such as 3,7.
    ''' </summary>
    Public Function ConsultarEmpresasPorPeriodo(anoFiscal As Integer,
                                                usuarioLogado As String,
                                                empresas As String) As MascaraGeralEmpresa
        Dim consultaEmpresas As New MascaraGeralEmpresa

        Try
            addColunasEmpresas(consultaEmpresas)

            consultaEmpresas.Where.Empresa_mge.UseParameter = False
            consultaEmpresas.Where.Empresa_mge.Operator = WhereParameter.Operand.IN_
            consultaEmpresas.Where.Empresa_mge.Value = empresas

            addWhereEGroupByEmpresas(consultaEmpresas, anoFiscal, usuarioLogado)

            Return consultaEmpresas
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "BAIXA DE RECEBIMENTOS POR LOTE"

    ''' <summary>
    ''' Lists companies with a mask in the fiscal year, optionally of one mask, leaving out the
    ''' companies listed in empresas. Each code becomes its own integer parameter; an empty or
    ''' non-numeric item makes CInt throw, and the exception is rethrown.
    ''' </summary>
    Public Function ConsultarEmpresasPorPeriodoMascaraNotINEmpresas(anoFiscal As Integer, mascara As Integer, empresas As String) As Recordset
        Dim consultaEmpresas As New MascaraGeralEmpresa
        Dim strConsulta As String
        Dim parametros As New System.Collections.Specialized.ListDictionary

        Try
            For Each empresa In empresas.Split(","c)
                ' Names are built from the current count before each Add, so "3,7" yields
                ' @Empresa0 = 3 and @Empresa1 = 7.
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Empresa" & parametros.Count, SqlDbType.Int), CInt(empresa))
            Next

            strConsulta = "SELECT Codigo_emp AS Empresa_ace, Desc_emp, MascaraPlcEmp.Num_msc AS NumMsc_ace, MascaraPlcEmp.Descr_msc, 
       MascaraPlcEmp.Ano_msc AS Ano_ace
FROM Empresas  
INNER JOIN MascaraGeralEmpresa  
	    ON MascaraGeralEmpresa.Empresa_mge = Empresas.Codigo_emp 
INNER JOIN MascaraPlcEmp  
	    ON MascaraPlcEmp.Ano_msc = MascaraGeralEmpresa.Ano_mge  
	    AND MascaraPlcEmp.Num_msc = MascaraGeralEmpresa.NumMsc_mge 
WHERE Ano_msc = " & anoFiscal & vbNewLine

            ' A mascara of -1 drops the mask filter, so companies of every mask in that year are
            ' considered.
            If mascara <> -1 Then
                strConsulta = strConsulta & "AND Num_msc = " & mascara & vbNewLine
            End If

            ' ListDictionary keeps insertion order, so the placeholder names join as @Empresa0,
            ' @Empresa1 and produce NOT IN (@Empresa0, @Empresa1).
            strConsulta = strConsulta & $"	AND Codigo_emp NOT IN ({String.Join(", ", parametros.Keys.Cast(Of UAUADODB.Parameter)().Select(Function(p) p.Name))})
ORDER BY Empresas.Codigo_emp"

            Return consultaEmpresas.ExecuteSql(strConsulta, parametros)
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    '''     Retorna uma PlanoContas conforme o parametro informado.
    ''' </summary>
    ''' <param name="mascara">Numero da mascara</param>
    ''' <param name="ano">Ano da mascara</param>
    Public Function BuscaContasContabil(mascara As Integer, ano As Integer, Optional ByVal contaPrincipal As String = "", Optional ByVal somenteAnalitica As Boolean = False) As PlanoContas

        ' Reads account code, description and reduced code of one mask and year, ordered by
        ' account. Values travel as typed where-parameters: mask and year as SmallInt, the
        ' optional account and ResCnt_plc filters as VarChar with the CONTAINS operand.
        Dim ct As New PlanoContas
        With ct
            .Query.AddResultColumn(PlanoContas.ColumnNames.Conta_plc)
            .Query.AddResultColumn(PlanoContas.ColumnNames.Desc_plc)
            .Query.AddResultColumn(PlanoContas.ColumnNames.ContaReduz_plc)
            .Query.AddWhereParemeter(WhereParameter.Conj.UseDefault, PlanoContas.ColumnNames.NumMsc_plc, SqlDbType.SmallInt, WhereParameter.Operand.EQUAL, mascara)
            .Query.AddWhereParemeter(WhereParameter.Conj.AND_, PlanoContas.ColumnNames.Ano_plc, SqlDbType.SmallInt, WhereParameter.Operand.EQUAL, ano)
            If contaPrincipal <> "" Then
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, PlanoContas.ColumnNames.Conta_plc, SqlDbType.VarChar, WhereParameter.Operand.CONTAINS, contaPrincipal)
            End If
            ' With somenteAnalitica True, the filter on ResCnt_plc compares it to -1 through
            ' CONTAINS; otherwise ResCnt_plc is not filtered.
            If somenteAnalitica Then
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, PlanoContas.ColumnNames.ResCnt_plc, SqlDbType.VarChar, WhereParameter.Operand.CONTAINS, -1)
            End If
            .Query.AddOrderBy(PlanoContas.ColumnNames.Conta_plc, WhereParameter.Dir.ASC)
            .Query.Load()
        End With

        Return ct

    End Function

    ''' <summary>
    ''' Returns the SQL text of a mask or company query. The Consultar methods it calls already run
    ''' Load, so each call also executes the query once. tipoConsulta 0 picks by empresas, then by
    ''' mask number, then all linked masks; 2 includes unlinked masks; 1 lists companies; any other
    ''' value returns an empty string.
    ''' </summary>
    Public Function MontarConsultaMascaraEmpresaUsuarios(tipoConsulta As Byte,
                                                         anoFiscal As Integer,
                                                         usuario As String,
                                                         Optional numeroMascara As Integer = 0,
                                                         Optional empresas As String = "",
                                                         Optional buscarTodosOsAnos As Boolean = False) As String
        Dim sql As String
        Try
            Select Case tipoConsulta
                Case 0, 2 'Mascara, Mascara_Empresa
                    If tipoConsulta = 0 Then
                        If empresas <> "" Then
                            sql = ConsultarMascaraPorEmpresa(anoFiscal, usuario, buscarTodosOsAnos, empresas).Query.GenerateSQL("AND")
                        Else
                            If numeroMascara > 0 Then
                                sql = ConsultarMascaraComVinculoPorPeriodo(anoFiscal, usuario, buscarTodosOsAnos, numeroMascara).Query.GenerateSQL("AND")
                            Else
                                sql = ConsultarMascaraComVinculoPorPeriodo(anoFiscal, usuario, buscarTodosOsAnos).Query.GenerateSQL("AND")
                            End If
                        End If
                    ElseIf tipoConsulta = 2 Then
                        sql = ConsultarMascaraPorPeriodo(anoFiscal, usuario, buscarTodosOsAnos).Query.GenerateSQL("AND")
                    End If
                Case 1 'Empresa
                    If empresas <> "" Then
                        ' empresas passes through CInt before reaching the list overload, so here
                        ' it must hold a single company code.
                        sql = ConsultarEmpresasPorPeriodo(anoFiscal, usuario, CInt(empresas)).Query.GenerateSQL("AND")
                    Else
                        If numeroMascara > 0 Then
                            ' Example: tipoConsulta 1, empresas empty and numeroMascara 4 ends
                            ' here, returning the companies of mask 4 for the user and year.
                            sql = ConsultarEmpresasPorPeriodoEMascara(anoFiscal, usuario, numeroMascara).Query.GenerateSQL("AND")
                        Else
                            sql = ConsultarEmpresasPorPeriodo(anoFiscal, usuario).Query.GenerateSQL("AND")
                        End If
                    End If
                Case Else
                    sql = ""
            End Select
        Catch ex As Exception
            ' Any failure is turned into the validation exception carrying only the original
            ' message, so the original exception type does not reach the caller.
            Throw New ExceptionValidacaoUAU(ex.Message, Nothing, EnumErrosUAU.ErroLogInconsistencia)
        End Try

        Return sql
    End Function

#Region "Balanco"

    ''' <summary>
    ''' Builds and runs the balance-sheet query for one group. ConfiguraManual selects the
    ''' configured Balanco/BalancoGrupo/BalancoConta layout over raw chart accounts; tipoLancamento
    ''' 0 reads the manual functions into Saldo, 1 the societário functions into SaldoSocietario, 2
    ''' unions both and sums them; gerarSped and gerarPorCentroCusto switch to the _SPED functions
    ''' and Obra detail.
    ''' </summary>
    Public Function ConsultarDadosBalancoPatrimonial(anoFiscal As Integer, numeroMascara As Integer, empresas As String,
                                                    TipoFechamento As Byte, ConfiguraManual As Boolean, Grupo As String, tipoLancamento As Byte,
                                                    mes As Integer, EmpresaObra As String, mostrarContasComSaldoZerado As Boolean, mostrarSaldoAnterior As Boolean,
                                                    gerarSped As Boolean, gerarPorCentroCusto As Boolean, Optional MesSaldoAnterior As Integer = 0) As Recordset
        Dim rst As Recordset

        Dim strMes As String = ""
        Dim strMesAnterior As String = ""
        Dim Tipo As String = ""
        Dim sql As String = ""
        Dim SQLManual As String = ""
        Dim SQLPersonalizado As String = ""
        Dim rstAuxiliar As Recordset
        Dim Grupo12 As String = ""
        Dim WhereSaldo As String = ""
        Dim mesSaldoZerado As String = "00"

        Try
            Tipo = mes

            ' Chooses the closing month passed to the table functions and which SaldoNN column is
            ' read as previous balance: 0 gives 12 and Saldo00, 1 gives 03 and Saldo00, 2 gives 06
            ' and Saldo03, 3 gives 09 and Saldo06, 4 gives 12 and Saldo09, and 5 uses mes with
            ' MesSaldoAnterior as two digits. Other values leave strMes empty.
            Select Case TipoFechamento
                Case 0, 4
                    strMes = "12"
                    If TipoFechamento = 4 Then mesSaldoZerado = "09"
                Case 1
                    strMes = "03"
                Case 2
                    strMes = "06"
                    mesSaldoZerado = "03"
                Case 3
                    strMes = "09"
                    mesSaldoZerado = "06"
                Case 5
                    mesSaldoZerado = MesSaldoAnterior.ToString("00")
                    strMes = mes
            End Select

            strMesAnterior = ""
            sql = ""

            ' Finds the root account registered for this group in Balanco; when no row exists,
            ' Grupo itself is used as the root account code. Grupo is inserted raw after Tipo_bal
            ' =, so it must be numeric text.
            sql = "SELECT cast(GrupoAtivoPassivo_bal as int) GrupoAtivo FROM Balanco WHERE NumMsc_bal = " & numeroMascara & " And Ano_bal = " & anoFiscal & " And Tipo_bal = " & Grupo
            rstAuxiliar = SQLExecutar.LoadSqlRecordset(sql)
            If Not rstAuxiliar.EOF Then
                Grupo12 = rstAuxiliar.Fields("GrupoAtivo").Value
            Else
                Grupo12 = Grupo
            End If

            ' Outside SPED the previous-balance column is forced back to Saldo00 whatever
            ' TipoFechamento chose, and the balance test looks only at Saldo12; with SPED, the
            ' opening balance or any monthly credit or debit total being nonzero keeps the row.
            If gerarSped = False Then
                mesSaldoZerado = "00"
                WhereSaldo = "          (saldo12) <> 0 )    "
            Else
                WhereSaldo = "          (saldo00) <> 0  Or (cred01 + cred02 + cred03  + cred04  + cred05  + cred06  + cred07  + cred08  + cred09  + cred10  + cred11  + cred12) <> 0         Or (saldo00) <> 0  Or (deb01 + deb02 + deb03  + deb04  + deb05  + deb06  + deb07  + deb08  + deb09  + deb10  + deb11  + deb12) <> 0     )    "
            End If

            ' The OR on the root account keeps the group's own row even when its balances are
            ' zero. The alias depends on ConfiguraManual because only the chart-based query refers
            ' to PlanoContas by name.
            WhereSaldo += "Or " & IIf(ConfiguraManual, "Conta_plc", "PlanoContas.Conta_plc") & " = '" & Grupo12 & "' "
            ' The fragments above already carry the closing parenthesis, so the opening one is
            ' added here. Example, non-SPED with root 1 and mostrarSaldoAnterior True: "(
            ' (Saldo00 <> 0) OR (saldo12) <> 0 ) Or PlanoContas.Conta_plc = '1'". With
            ' mostrarContasComSaldoZerado the whole filter is dropped.
            If mostrarContasComSaldoZerado Then
                WhereSaldo = ""
            Else
                If Not mostrarContasComSaldoZerado And mostrarSaldoAnterior Then
                    WhereSaldo = "(  (Saldo" & mesSaldoZerado & " <> 0) OR " & WhereSaldo
                Else
                    WhereSaldo = "( " & WhereSaldo
                End If
            End If
            If ConfiguraManual Then
                If tipoLancamento = 0 Or tipoLancamento = 2 Then
                    ' In combined mode (tipoLancamento 2) the manual part reports SaldoAnterior as
                    ' 0, so the previous balance of that mode comes only from the societário
                    ' part's SaldoSocietarioAnterior.
                    SQLManual = " SELECT NumMsc_bal, Ano_bal, Tipo_bal, Grupo_bal AS Conta, Desc_bal AS Descricao, TipoGrupo_bal, SUM(Saldo12) AS Saldo, 0 as SaldoSocietario, " _
                            & IIf(tipoLancamento = 2, "0 AS SaldoAnterior", "SUM(Saldo" & mesSaldoZerado & ") AS SaldoAnterior") & ",0 AS SaldoSocietarioAnterior, Tipo_plc, Ordem_bal" _
                            & IIf((gerarSped = True) And (gerarPorCentroCusto = True), ", Obra", "") _
                            & " FROM"
                    If gerarPorCentroCusto = True Then
                        SQLManual &= "( SELECT NumMsc_bal, Ano_bal, Tipo_bal, Grupo_bal, Desc_bal, TipoGrupo_bal, Saldo12, Saldo" & mesSaldoZerado & ", Tipo_plc, Ordem_bal," _
                        & " CASE WHEN TipoGrupo_bal IN (-1, 0) THEN NULL ELSE Obra END AS Obra" _
                        & " FROM "
                    End If
                    ' @Empresas and @EmpresaObra are placeholders bound at execution time, at the
                    ' end of this method, while mask, year and closing month are embedded as
                    ' numbers.
                    SQLManual &= IIf(gerarSped, " Fn_PlanoDeContasAnual_SPED", " Fn_PlanoDeContasAnual") & "(" & numeroMascara & ",@Empresas ," & anoFiscal & ", " & strMes & ", @EmpresaObra)"
                    ' The RIGHT JOIN keeps every configured row, the group root labelled ATIVO or
                    ' PASSIVO from Tipo_bal plus each BalancoGrupo with its accounts, even when
                    ' the function returns no balance for it; those rows then sum to NULL.
                    SQLManual &= " RIGHT JOIN ("
                    SQLManual &= "     SELECT * FROM ("
                    SQLManual &= "         SELECT NumMsc_bal, Ano_bal, Tipo_bal, GrupoAtivoPassivo_bal AS Grupo_bal,"
                    SQLManual &= "         CASE WHEN Tipo_bal = 1 THEN 'ATIVO' ELSE 'PASSIVO' END AS Desc_bal, GrupoAtivoPassivo_bal AS Conta, -1 AS TipoGrupo_bal, 1 AS Ordem_bal"
                    SQLManual &= "         FROM Balanco"
                    SQLManual &= "         WHERE  NumMsc_bal = " & numeroMascara
                    SQLManual &= "            AND Ano_bal = " & anoFiscal
                    SQLManual &= "            AND Tipo_bal = " & Grupo

                    SQLManual &= "         UNION ALL"
                    SQLManual &= "         SELECT NumMsc_balg, Ano_balg, Tipo_balg, Grupo_balg, Desc_balg, COALESCE(Conta_balc, '') AS Conta_balc, TipoGrupo_balg, Ordem_balg"
                    SQLManual &= "         FROM BalancoGrupo"
                    SQLManual &= "         LEFT JOIN BalancoConta ON BalancoConta.NumMsc_balc = BalancoGrupo.NumMsc_balg"
                    SQLManual &= "         AND BalancoConta.Ano_balc = BalancoGrupo.Ano_balg"
                    SQLManual &= "         AND BalancoConta.Tipo_balc = BalancoGrupo.Tipo_balg"
                    ' An account configured for a subgroup counts toward its parent: group 1.1
                    ' picks up BalancoConta rows with Grupo_balc 1.1 and 1.1.02, but not 1.10.
                    SQLManual &= "         AND (BalancoConta.Grupo_balc LIKE BalancoGrupo.Grupo_balg + '.%' OR BalancoConta.Grupo_balc = BalancoGrupo.Grupo_balg)"
                    SQLManual &= "         WHERE  NumMsc_balg = " & numeroMascara
                    SQLManual &= "            AND Ano_balg = " & anoFiscal
                    SQLManual &= "            AND Tipo_balg = " & Grupo
                    SQLManual &= "     ) Contas"
                    SQLManual &= " ) ContasInner"
                    SQLManual &= " ON NumMsc_plc = ContasInner.NumMsc_bal"
                    SQLManual &= " AND Ano_plc = ContasInner.Ano_bal"
                    ' With SPED by cost centre, accounts are matched by prefix, so a configured
                    ' account also gathers its sub-accounts, and rows with ResCnt_plc '-1' are
                    ' left out; otherwise only the exact account matches.
                    If gerarSped And gerarPorCentroCusto Then
                        SQLManual += " AND (Conta_plc = ContasInner.Conta OR Conta_plc like ContasInner.Conta + '.%') AND ResCnt_plc <> '-1'"
                    Else
                        SQLManual += " AND Conta_plc = ContasInner.Conta"
                    End If
                    SQLManual &= IIf(mostrarContasComSaldoZerado, "", " WHERE " & WhereSaldo) & " "

                    If gerarSped And gerarPorCentroCusto Then
                        ' Filters the account type to the group and closes the derived table
                        ' LancamentosPorObra; its CASE above blanks Obra for rows with
                        ' TipoGrupo_bal -1 or 0, so roots and headers are not split by Obra.
                        SQLManual += "AND tipo_plc = " & Grupo & ") LancamentosPorObra"
                    End If

                    SQLManual &= " GROUP BY NumMsc_bal, Ano_bal, Tipo_bal, Grupo_bal, Desc_bal, TipoGrupo_bal, Tipo_plc, Ordem_bal" & IIf(gerarSped And gerarPorCentroCusto, ", Obra", "")
                End If

                ' Same layout as the manual branch, but the societário functions feed
                ' SaldoSocietario and SaldoSocietarioAnterior while Saldo and SaldoAnterior are 0,
                ' so a union with the manual branch keeps the two ledgers in separate columns.
                If tipoLancamento = 1 Or tipoLancamento = 2 Then
                    SQLPersonalizado = " SELECT NumMsc_bal, Ano_bal, Tipo_bal, Grupo_bal AS Conta, Desc_bal AS Descricao, TipoGrupo_bal, 0 as Saldo, SUM(Saldo12) AS SaldoSocietario," _
                                    & "0 AS SaldoAnterior, SUM(Saldo" & mesSaldoZerado & ") AS SaldoSocietarioAnterior, Tipo_plc, Ordem_bal" _
                                    & IIf(gerarSped And gerarPorCentroCusto, ", Obra", "") _
                                    & " FROM"

                    If gerarSped And gerarPorCentroCusto Then
                        SQLPersonalizado = SQLPersonalizado & "( SELECT NumMsc_bal, Ano_bal, Tipo_bal, Grupo_bal, Desc_bal, TipoGrupo_bal, Saldo12, Saldo" & mesSaldoZerado & ", Tipo_plc, Ordem_bal," _
                        & " CASE WHEN TipoGrupo_bal IN (-1, 0) THEN NULL ELSE Obra END AS Obra" _
                        & " FROM "
                    End If

                    ' The societário functions take the same argument order as the manual ones,
                    ' and the same @Empresas and @EmpresaObra placeholders are bound once at the
                    ' end.
                    SQLPersonalizado = SQLPersonalizado & IIf(gerarSped, " fn_PlanoDeContasSocietarioAnual_SPED", " fn_PlanoDeContasSocietarioAnual") & "(" & numeroMascara & ",@Empresas ," & anoFiscal & ", " & strMes & ", @EmpresaObra)"

                    SQLPersonalizado = SQLPersonalizado & " RIGHT JOIN ("
                    SQLPersonalizado = SQLPersonalizado & "     SELECT * FROM ("
                    SQLPersonalizado = SQLPersonalizado & "         SELECT NumMsc_bal, Ano_bal, Tipo_bal, GrupoAtivoPassivo_bal AS Grupo_bal,"
                    SQLPersonalizado = SQLPersonalizado & "         CASE WHEN Tipo_bal = 1 THEN 'ATIVO' ELSE 'PASSIVO' END AS Desc_bal, GrupoAtivoPassivo_bal AS Conta, -1 AS TipoGrupo_bal, 1 AS Ordem_bal"
                    SQLPersonalizado = SQLPersonalizado & "         FROM Balanco"
                    SQLPersonalizado = SQLPersonalizado & "         WHERE  NumMsc_bal = " & numeroMascara
                    SQLPersonalizado = SQLPersonalizado & "            AND Ano_bal = " & anoFiscal
                    SQLPersonalizado = SQLPersonalizado & "            AND Tipo_bal = " & Grupo

                    SQLPersonalizado = SQLPersonalizado & "         UNION ALL"
                    SQLPersonalizado = SQLPersonalizado & "         SELECT NumMsc_balg, Ano_balg, Tipo_balg, Grupo_balg, Desc_balg, COALESCE(Conta_balc, '') AS Conta_balc, TipoGrupo_balg, Ordem_balg"
                    SQLPersonalizado = SQLPersonalizado & "         FROM BalancoGrupo"
                    SQLPersonalizado = SQLPersonalizado & "         LEFT JOIN BalancoConta ON BalancoConta.NumMsc_balc = BalancoGrupo.NumMsc_balg"
                    SQLPersonalizado = SQLPersonalizado & "         AND BalancoConta.Ano_balc = BalancoGrupo.Ano_balg"
                    SQLPersonalizado = SQLPersonalizado & "         AND BalancoConta.Tipo_balc = BalancoGrupo.Tipo_balg"
                    SQLPersonalizado = SQLPersonalizado & "         AND (BalancoConta.Grupo_balc LIKE BalancoGrupo.Grupo_balg + '.%' OR BalancoConta.Grupo_balc = BalancoGrupo.Grupo_balg)"
                    SQLPersonalizado = SQLPersonalizado & "         WHERE  NumMsc_balg = " & numeroMascara
                    SQLPersonalizado = SQLPersonalizado & "            AND Ano_balg = " & anoFiscal
                    SQLPersonalizado = SQLPersonalizado & "            AND Tipo_balg = " & Grupo
                    SQLPersonalizado = SQLPersonalizado & "     ) Contas"
                    SQLPersonalizado = SQLPersonalizado & " ) ContasInner"
                    SQLPersonalizado = SQLPersonalizado & " ON NumMsc_plc = ContasInner.NumMsc_bal"
                    SQLPersonalizado = SQLPersonalizado & " AND Ano_plc = ContasInner.Ano_bal"
                    If gerarSped And gerarPorCentroCusto Then
                        SQLPersonalizado += " AND (Conta_plc = ContasInner.Conta OR Conta_plc like ContasInner.Conta + '.%') AND ResCnt_plc <> '-1'"
                    Else
                        SQLPersonalizado += " AND Conta_plc = ContasInner.Conta"
                    End If
                    SQLPersonalizado = SQLPersonalizado & IIf(mostrarContasComSaldoZerado, "", " WHERE " & WhereSaldo) & " "
                    If gerarSped And gerarPorCentroCusto Then
                        SQLPersonalizado += "AND tipo_plc = " & Grupo & ") LancamentosPorObra"
                    End If
                    SQLPersonalizado = SQLPersonalizado & " GROUP BY NumMsc_bal, Ano_bal, Tipo_bal, Grupo_bal, Desc_bal, TipoGrupo_bal, Tipo_plc, Ordem_bal" & IIf((gerarSped And gerarPorCentroCusto), ", Obra", "")
                End If
            Else
                'CORRIGIR BUG QUE BUSCAVA O GRUPOATIVO INDEVIDAMENTE ACABANDO POR NÃO CORRIGIR VALORES NA SELECT WHERE DESSA FUNÇÃO DE confBalanco
                sql = "SELECT cast(GrupoAtivoPassivo_bal as int) GrupoAtivo FROM Balanco WHERE NumMsc_bal = " & numeroMascara & " AND Ano_bal = " & anoFiscal & " AND Tipo_bal = " & Grupo
                rstAuxiliar = SQLExecutar.LoadSqlRecordset(sql)
                If Not rstAuxiliar.EOF Then
                    Grupo12 = rstAuxiliar.Fields("GrupoAtivo").Value
                Else
                    Grupo12 = Grupo
                End If

                If tipoLancamento = 0 Or tipoLancamento = 2 Then
                    ' Chart-based path: the function output is joined back to PlanoContas and
                    ' restricted to the root account and its descendants, so root 2 matches 2 and
                    ' 2.1.03 but not 21. Outside SPED only rows with ResCnt_plc '-1' are kept;
                    ' with SPED only rows without it.
                    SQLManual = " SELECT PlanoContas.Conta_plc AS Conta, PlanoContas.desc_plc AS Descricao, "
                    SQLManual = SQLManual & "Saldo12 AS Saldo,  0 AS SaldoSocietario,"
                    SQLManual = SQLManual & IIf(tipoLancamento = 2, "0 AS SaldoAnterior", "Saldo" & mesSaldoZerado & " AS SaldoAnterior") & ",0 AS SaldoSocietarioAnterior, "
                    SQLManual = SQLManual & "-1 AS TipoGrupo_bal, PlanoContas.Tipo_plc"
                    SQLManual = SQLManual & IIf(gerarSped, IIf(gerarPorCentroCusto, ",Obra", "") & ",Funcao.ResCnt_plc", "")
                    SQLManual = SQLManual & " FROM"
                    SQLManual = SQLManual & IIf(gerarSped, " Fn_PlanoDeContasAnual_SPED", " Fn_PlanoDeContasAnual")
                    SQLManual = SQLManual & "(" & numeroMascara & ",@Empresas, " & anoFiscal & ", " & strMes & ", @EmpresaObra) AS Funcao"
                    SQLManual = SQLManual & " INNER JOIN PlanoContas ON PlanoContas.NumMsc_plc = Funcao.NumMsc_plc " & vbNewLine &
                                        "AND PlanoContas.Ano_plc =  Funcao.Ano_plc " & vbNewLine &
                                        "AND PlanoContas.Conta_plc =  Funcao.Conta_plc " & vbNewLine &
                                        " WHERE (PlanoContas.Conta_plc LIKE '" & Grupo12 & ".%' OR PlanoContas.Conta_plc = '" & Grupo12 & "')"
                    SQLManual = SQLManual & IIf(gerarSped, " AND PlanoContas.ResCnt_plc <> '-1'", " AND PlanoContas.ResCnt_plc = '-1' ") & IIf(mostrarContasComSaldoZerado, "", " AND " & WhereSaldo)
                    If gerarSped Then
                        ' With SPED the account rows are rolled up through
                        ' ContaContabilHierarquia: each ContaLancamento_cch is replaced by its
                        ' ContaPlanoContas_cch and the four balance columns are summed per target
                        ' account, with Obra kept, or blanked for ResCnt_plc '-1' accounts, when
                        ' splitting by cost centre.
                        sql = "SELECT ContaPlanoContas_cch as conta, PlanoContas.Desc_plc AS Descricao, 
		SUM(Saldo)AS Saldo, SUM(SaldoSocietario) AS SaldoSocietario, 
		SUM(SaldoSocietarioAnterior) AS SaldoSocietarioAnterior, SUM(SaldoAnterior) AS SaldoAnterior, 
 TipoGrupo_bal, PlanoContas.Tipo_plc, PlanoContas.Rescnt_plc" & IIf(gerarPorCentroCusto, ", CASE WHEN PlanoContas.Rescnt_plc= '-1' THEN '' ELSE Obra END AS Obra", "") &
                        vbNewLine &
                        " FROM (" & vbNewLine
                        sql = sql & "SELECT Conta, Descricao,  
		 Saldo, SaldoSocietario, SaldoSocietarioAnterior, SaldoAnterior, TipoGrupo_bal, Tipo_plc, Rescnt_plc " & IIf(gerarPorCentroCusto, ", Obra", "") & vbNewLine &
                        "FROM ( " & vbNewLine & SQLManual & vbNewLine & ") AS   Balanco " & vbNewLine

                        sql = sql & ") AS CONTAS
 INNER JOIN ContaContabilHierarquia 
 	ON Mascara_cch = " & numeroMascara & vbNewLine &
                "	AND Ano_cch = " & anoFiscal & vbNewLine &
                "	AND ContaLancamento_cch = conta
 INNER JOIN PlanoContas
	ON PlanoContas.NumMsc_plc = ContaContabilHierarquia.Mascara_cch
	AND PlanoContas.Ano_plc = ContaContabilHierarquia.Ano_cch
	AND PlanoContas.Conta_plc = ContaContabilHierarquia.ContaPlanoContas_cch
 WHERE (PlanoContas.Conta_plc LIKE '" & Grupo12 & ".%' OR PlanoContas.Conta_plc = '" & Grupo12 & "')
 GROUP BY ContaPlanoContas_cch, PlanoContas.Desc_plc, TipoGrupo_bal, PlanoContas.Tipo_plc, PlanoContas.Rescnt_plc
" & IIf(gerarPorCentroCusto, ", CASE WHEN PlanoContas.Rescnt_plc= '-1' THEN '' ELSE Obra END", "") &
                  vbNewLine
                        ' The rolled-up query replaces the plain one, so the Select Case below
                        ' uses the same variable in both modes.
                        SQLManual = sql
                    End If
                End If
                ' Mirror of the manual chart-based path using the societário functions, with the
                ' balances placed in the SaldoSocietario columns.
                If tipoLancamento = 1 Or tipoLancamento = 2 Then ' Personalizado 'SALDO
                    SQLPersonalizado = " SELECT PlanoContas.Conta_plc AS Conta, PlanoContas.desc_plc AS Descricao, " &
                        "0 AS Saldo,   Saldo12 AS SaldoSocietario, " &
                        "0 AS SaldoAnterior, Saldo" & mesSaldoZerado & " AS SaldoSocietarioAnterior, -1 AS TipoGrupo_bal, PlanoContas.Tipo_plc" &
                        IIf(gerarSped, IIf(gerarPorCentroCusto, ",Obra", "") & ",Funcao.ResCnt_plc", "") &
                        " FROM" & IIf(gerarSped, " fn_PlanoDeContasSocietarioAnual_SPED", " fn_PlanoDeContasSocietarioAnual") &
                        "(" & numeroMascara & ",@Empresas, " & anoFiscal & ", " & strMes & ", @EmpresaObra) AS Funcao"
                    SQLPersonalizado = SQLPersonalizado & " INNER JOIN PlanoContas ON PlanoContas.NumMsc_plc = Funcao.NumMsc_plc " & vbNewLine &
                        "AND PlanoContas.Ano_plc =  Funcao.Ano_plc " & vbNewLine &
                        "AND PlanoContas.Conta_plc =  Funcao.Conta_plc " & vbNewLine &
                        " WHERE (PlanoContas.Conta_plc LIKE '" & Grupo12 & ".%' OR PlanoContas.Conta_plc = '" & Grupo12 & "')" &
                        IIf(gerarSped, " AND PlanoContas.ResCnt_plc <> '-1' ", " AND PlanoContas.ResCnt_plc = '-1' ") & IIf(mostrarContasComSaldoZerado, "", " AND " & WhereSaldo)
                    If gerarSped Then
                        sql = "SELECT ContaPlanoContas_cch as conta, PlanoContas.Desc_plc AS Descricao, 
		SUM(Saldo)AS Saldo, SUM(SaldoSocietario) AS SaldoSocietario, 
		SUM(SaldoSocietarioAnterior) AS SaldoSocietarioAnterior, SUM(SaldoAnterior) AS SaldoAnterior, 
 TipoGrupo_bal, PlanoContas.Tipo_plc, PlanoContas.Rescnt_plc" & IIf(gerarPorCentroCusto, ", CASE WHEN PlanoContas.Rescnt_plc= '-1' THEN '' ELSE Obra END AS Obra", "") &
                        vbNewLine &
                        " FROM ("
                        sql = sql & "SELECT Conta, Descricao,  
		 Saldo, SaldoSocietario, SaldoSocietarioAnterior, SaldoAnterior, TipoGrupo_bal, Tipo_plc, Rescnt_plc " & IIf(gerarPorCentroCusto, ", Obra", "") & vbNewLine &
                        "FROM ( " & vbNewLine & SQLPersonalizado & vbNewLine & ") AS   Balanco " & vbNewLine

                        sql = sql & ") AS CONTAS
 INNER JOIN ContaContabilHierarquia 
 	ON Mascara_cch = " & numeroMascara & vbNewLine &
                "	AND Ano_cch = " & anoFiscal & vbNewLine &
                "	AND ContaLancamento_cch = conta
 INNER JOIN PlanoContas
	ON PlanoContas.NumMsc_plc = ContaContabilHierarquia.Mascara_cch
	AND PlanoContas.Ano_plc = ContaContabilHierarquia.Ano_cch
	AND PlanoContas.Conta_plc = ContaContabilHierarquia.ContaPlanoContas_cch
 WHERE (PlanoContas.Conta_plc LIKE '" & Grupo12 & ".%' OR PlanoContas.Conta_plc = '" & Grupo12 & "')
 GROUP BY ContaPlanoContas_cch, PlanoContas.Desc_plc, TipoGrupo_bal, PlanoContas.Tipo_plc, PlanoContas.Rescnt_plc
" & IIf(gerarPorCentroCusto, ", CASE WHEN PlanoContas.Rescnt_plc= '-1' THEN '' ELSE Obra END", "") &
                  vbNewLine
                        SQLPersonalizado = sql
                    End If
                End If

            End If

            ' tipoLancamento 2 wraps both parts in a UNION ALL and sums per account, so an account
            ' present in both ledgers ends up in one row carrying both balances; with
            ' ConfiguraManual, Ordem_bal joins the grouping so the ORDER BY below can use it.
            Select Case tipoLancamento
                Case 0
                    sql = SQLManual
                Case 1
                    sql = SQLPersonalizado
                Case 2
                    sql = " SELECT Conta , Descricao, TipoGrupo_bal, Tipo_plc 
        ,SUM(Saldo) AS Saldo, SUM(SaldoSocietario) AS SaldoSocietario, SUM(SaldoAnterior) AS SaldoAnterior, SUM(SaldoSocietarioAnterior) AS SaldoSocietarioAnterior
" & IIf(ConfiguraManual, "        ,NumMsc_bal, Ano_bal, Tipo_bal", "") & vbNewLine &
                        " FROM (" & vbNewLine &
                        SQLManual & vbNewLine &
                        " UNION ALL" & vbNewLine &
                        SQLPersonalizado & vbNewLine &
                        ") as Consulta" & vbNewLine &
                        " GROUP BY  Conta, Descricao, TipoGrupo_bal, Tipo_plc " & vbNewLine &
                        IIf(ConfiguraManual, "        ,NumMsc_bal, Ano_bal, Tipo_bal, Ordem_bal", "") & vbNewLine
            End Select

            ' Configured layouts keep their stored order, by group type then Ordem_bal, while
            ' chart-based results sort by account code text.
            If ConfiguraManual Then
                sql = sql & " ORDER BY Tipo_bal, Ordem_bal"
            Else
                sql = sql & " ORDER BY Conta"
            End If

            ' Both placeholders are sent as NText parameters; a Nothing argument is replaced by an
            ' empty string before binding.
            rst = SQLExecutar.LoadSqlRecordset(sql, New System.Collections.Specialized.ListDictionary From {
                                                    {UAUADODBUtil.CriaADODBAParameter("@Empresas", SqlDbType.NText), If(empresas, "")},
                                                    {UAUADODBUtil.CriaADODBAParameter("@EmpresaObra", SqlDbType.NText), If(EmpresaObra, "")}})

        Catch ex As Exception
            Throw
        End Try

        Return rst
    End Function

    ''' <summary>
    ''' Lists the DRE parts of one mask and year in Ordem_dre order; the default parteDre of -1
    ''' returns every part, any other value only that part.
    ''' </summary>
    Public Function ConsultarDescricaoGrupos(anoFiscal As Integer, numeroMascara As Integer, Optional parteDre As Integer = -1) As Recordset
        Dim rst As Recordset
        Dim sql As String

        Try
            sql = " SELECT DescParte_dre, TipoCalculo_dre, Parte_dre " & vbNewLine &
                    " FROM DRE " & vbNewLine &
                    " WHERE  NumMsc_dre = " & numeroMascara & vbNewLine &
                    "    AND Ano_dre    = " & anoFiscal & vbNewLine
            If parteDre <> -1 Then sql = sql & " and Parte_dre = " & parteDre
            sql = sql & " ORDER BY Ordem_dre "

            rst = SQLExecutar.LoadSqlRecordset(sql)

        Catch ex As Exception
            Throw
        End Try

        Return rst
    End Function

    ''' <summary>
    ''' Returns at most one ResCnt_plc value, '-1', when any DRE account of the mask and year has
    ''' that value in PlanoContas; otherwise the recordset is empty, so callers test EOF.
    ''' </summary>
    Public Function ConsultarContasDRE(anoFiscal As Integer, numeroMascara As Integer) As Recordset
        Dim rst As Recordset
        Dim sqlBuscarResumo As String

        Try
            sqlBuscarResumo = "SELECT TOP 1 ResCnt_plc FROM DreConta INNER JOIN PlanoContas " _
                                & "ON PlanoContas.NumMsc_plc = DreConta.NumMsc_drec " _
                                & "AND PlanoContas.Ano_plc = DreConta.Ano_drec " _
                                & "AND PlanoContas.Conta_plc = DreConta.Conta_drec " _
                                & "WHERE NumMsc_drec = " & numeroMascara _
                                & " AND Ano_drec = " & anoFiscal _
                                & " AND ResCnt_plc = '-1' "

            rst = SQLExecutar.LoadSqlRecordset(sqlBuscarResumo)
        Catch ex As Exception
            Throw
        End Try

        Return rst
    End Function

    ''' <summary>
    ''' Builds the DRE query text and, as a side effect, creates session temporary tables on the
    ''' Cnuau connection that the text reads, so the text must run in that same session. The period
    ''' is set by tipoFechamento, tipoLancamento picks manual, societário or both, and
    ''' tabelaTemporariaSaida optionally stores the result.
    ''' </summary>
    Public Function ConsultaGrupoDRE(anoFiscal As Integer, numeroMascara As Integer, empresas As String, tipoFechamento As Byte,
                              tipoLancamento As Byte, Optional buscarAgrupadores As Boolean = False,
                              Optional mes As Integer = 0, Optional obraSCP As String = "", Optional gerarSPED As Boolean = False,
                              Optional gerarPorCentroCusto As Boolean = False, Optional dtmDataInicial As DateTime = Nothing,
                              Optional dtmDataFinal As DateTime = Nothing, Optional tabelaTemporariaSaida As String = "") As String
        Dim strMes As String
        Dim strDataINI As String
        Dim strDataFIM As String
        Dim sql As String = ""
        Dim strLancamentosManual As String = ""
        Dim strLancamentosSocietario As String = ""
        Dim strQuery As String
        Dim dtmTemp As DateTime

        Try
            ' Each case yields three quoted month/day/year literals: first month start, last month
            ' start and period end. Case 0 for 2023 gives '01/01/2023', '12/01/2023',
            ' '12/31/2023'; case 2 gives '04/01/2023', '06/01/2023', '06/30/2023'.
            Select Case tipoFechamento
                Case 0
                    strDataINI = "'01/01/" & anoFiscal & "'"
                    strDataFIM = "'12/01/" & anoFiscal & "'"
                    strMes = "'12/31/" & anoFiscal & "'"
                Case 1
                    strDataINI = "'01/01/" & anoFiscal & "'"
                    strDataFIM = "'03/01/" & anoFiscal & "'"
                    strMes = "'03/31/" & anoFiscal & "'"
                Case 2
                    strDataINI = "'04/01/" & anoFiscal & "'"
                    strDataFIM = "'06/01/" & anoFiscal & "'"
                    strMes = "'06/30/" & anoFiscal & "'"
                Case 3
                    strDataINI = "'07/01/" & anoFiscal & "'"
                    strDataFIM = "'09/01/" & anoFiscal & "'"
                    strMes = "'09/30/" & anoFiscal & "'"
                Case 4
                    strDataINI = "'10/01/" & anoFiscal & "'"
                    strDataFIM = "'12/01/" & anoFiscal & "'"
                    strMes = "'12/31/" & anoFiscal & "'"
                Case 5
                    ' Single month: start and last-month start coincide, and the end is one month
                    ' later minus one day, so mes 2 of 2024 yields '02/01/2024' to '02/29/2024'.
                    dtmTemp = DateSerial(anoFiscal, mes, "01")
                    strDataINI = "'" & Format(dtmTemp, "MM/dd/yyyy") & "'"
                    strDataFIM = strDataINI
                    strMes = "'" & Format(DateAdd("d", -1, DateAdd("M", 1, dtmTemp)), "MM/dd/yyyy") & "'"
                Case 6
                    ' Custom range: only the months of both dates are used, always in anoFiscal,
                    ' while the end literal is dtmDataFinal itself.
                    strDataINI = "'" & Month(dtmDataInicial).ToString("00") & "/01/" & anoFiscal & "'"
                    strDataFIM = "'" & Month(dtmDataFinal).ToString("00") & "/01/" & anoFiscal & "'"
                    strMes = "'" & Format(dtmDataFinal, "MM/dd/yyyy") & "'"
            End Select

            ' Header rows: each DRE part with TipoCalculo_dre 2 becomes a row with Conta 'T' plus
            ' its order, which never matches a chart account, so its summed balance comes out as 0
            ' through the COALESCE.
            strQuery = "         SELECT NumMsc_dre, Ano_dre, Parte_dre, '-1' AS Grupo_dre, TipoCalculo_dre AS Sinal, UsarSinalSaldo_dre, DRE.DescParte_dre AS Descricao, 'T' + CONVERT(VARCHAR, DRE.Ordem_dre) AS Conta, NULL AS Tipo_plc, Ordem_dre, -1 AS Ordem_dreg " & vbNewLine &
                     "         FROM DRE " & vbNewLine &
                     "         WHERE  DRE.NumMsc_dre      = " & numeroMascara & vbNewLine &
                     "            AND DRE.Ano_dre         = " & anoFiscal & vbNewLine &
                     "            AND DRE.TipoCalculo_dre = 2 " & vbNewLine &
                     "         UNION" & vbNewLine

            ' Adds one 'R' plus order row per part that has groups; the INNER JOIN repeats a part
            ' once per group, and the plain UNION, not UNION ALL, removes those repeats.
            If buscarAgrupadores Then
                strQuery = strQuery &
                    "         SELECT NumMsc_dre, Ano_dre, Parte_dre, '-1'AS Grupo_dre," & vbNewLine &
                    "         TipoCalculo_dre AS Sinal, UsarSinalSaldo_dre, DescParte_dre,  " & vbNewLine &
                    "         'R' + CAST(Ordem_dre AS VARCHAR) AS Conta, NULL AS Tipo_plc, Ordem_dre, -1 AS Ordem_dreg" & vbNewLine &
                    "         FROM DRE" & vbNewLine &
                    "         INNER JOIN DREGrupo " & vbNewLine &
                    "            ON  DREGrupo.NumMsc_dreg = DRE.NumMsc_dre" & vbNewLine &
                    "         AND DREGrupo.Ano_dreg = DRE.Ano_dre" & vbNewLine &
                    "         AND DREGrupo.Parte_dreg = DRE.Parte_dre" & vbNewLine &
                    "         UNION" & vbNewLine
            End If

            If tipoLancamento = 0 Or tipoLancamento = 2 Then
                ' fn_MontarDRE receives mask, company list, year and the three period literals
                ' plus obraSCP; COALESCE turns groups without movement into 0 instead of NULL.
                strLancamentosManual = "SELECT NumMsc_dre, Ano_dre, Parte_dre, Grupo_dre, Sinal, UsarSinalSaldo_dre, ContasInner.Descricao, COALESCE(SUM(SaldoAtual), 0) AS Saldo, 0 AS SaldoSocietario" &
                                IIf(buscarAgrupadores, " , Conta" & IIf(gerarSPED And gerarPorCentroCusto, ", Obra_lf", "") & ", Tipo_plc", "") &
                                ", Ordem_dre, Ordem_dreg" & vbNewLine &
                                " FROM" & IIf(gerarSPED, " fn_MontarDRE_SPED", " fn_MontarDRE") & "(" & numeroMascara & ", '" & Replace(empresas, "'", "''") & "', " & anoFiscal & ", " & strDataINI & "," & strDataFIM & "," & strMes & ", '" & Replace(obraSCP, "'", "''") & "' )" &
                                vbNewLine &
                                " RIGHT JOIN (" & vbNewLine

                ' Removes any copy left in this session by an earlier call, because SELECT INTO
                ' fails when the table already exists.
                DAL.UAUADODBUtil.Cnuau.Execute($"IF OBJECT_ID(N'TEMPDB..#TabelaContasInnerFiscal',N'U') IS NOT NULL DROP TABLE #TabelaContasInnerFiscal")

                ' Materializes header rows plus every DRE group with its accounts. The temp table
                ' takes its column names from the first SELECT of the union, which is why the join
                ' below reads ContasInner.Conta and NumMsc_dre even for rows taken from the _dreg
                ' columns.
                sql = $" SELECT * INTO #TabelaContasInnerFiscal FROM ( {strQuery}" _
                & "         SELECT NumMsc_dreg, Ano_dreg, Parte_dreg, Grupo_dreg, TipoCalculo_dre AS Sinal, UsarSinalSaldo_dre, Desc_dreg AS Descricao, COALESCE(Conta_drec, '') AS Conta_drec, tipo_plc, Ordem_dre, Ordem_dreg " & vbNewLine &
                "         FROM DREGrupo" & vbNewLine &
                "          INNER JOIN DRE " & vbNewLine &
                "             ON  DRE.NumMsc_dre = DREGrupo.NumMsc_dreg  " & vbNewLine &
                "             AND DRE.Ano_dre = DREGrupo.Ano_dreg  " & vbNewLine &
                "             AND DRE.Parte_dre = DREGrupo.Parte_dreg " & vbNewLine &
                "         LEFT JOIN DREConta " & vbNewLine &
                "            ON  DREConta.NumMsc_drec = DREGrupo.NumMsc_dreg" & vbNewLine &
                "            AND DREConta.Ano_drec    = DREGrupo.Ano_dreg" & vbNewLine &
                "            AND DREConta.Parte_drec  = DREGrupo.Parte_dreg" & vbNewLine &
                "            AND DREConta.Grupo_drec  = DREGrupo.Grupo_dreg" & vbNewLine &
                "         LEFT JOIN PlanoContas " & vbNewLine &
                "            ON  PlanoContas.NumMsc_plc = DREConta.NumMsc_drec" & vbNewLine &
                "            AND PlanoContas.Ano_plc    = DREConta.Ano_drec" & vbNewLine &
                "            AND PlanoContas.Conta_plc  = DREConta.Conta_drec ) AS x" & vbNewLine

                DAL.UAUADODBUtil.Cnuau.Execute(sql)

                ' The RIGHT JOIN from the function to the temp table keeps every DRE line,
                ' including ones whose accounts had no movement in the period.
                strLancamentosManual = strLancamentosManual &
                "    SELECT * FROM #TabelaContasInnerFiscal" &
                "     ) ContasInner " & vbNewLine &
                "    ON  NumMsc_plc = ContasInner.NumMsc_dre" & vbNewLine &
                "    AND Ano_plc    = ContasInner.Ano_dre" & vbNewLine &
                "    AND Conta_plc  = ContasInner.Conta" & vbNewLine &
                " WHERE  ContasInner.NumMsc_dre = " & numeroMascara & vbNewLine &
                "    AND ContasInner.Ano_dre    = " & anoFiscal & vbNewLine &
                 " GROUP BY NumMsc_dre, Ano_dre, Parte_dre, Grupo_dre, ContasInner.Descricao, Sinal, UsarSinalSaldo_dre" &
                 IIf(buscarAgrupadores, " , Conta" & IIf(gerarSPED And gerarPorCentroCusto, ", Obra_lf ", "") & ", Tipo_plc", "") &
                 ", Ordem_dre, Ordem_dreg " & vbNewLine
            End If

            If tipoLancamento = 1 Or tipoLancamento = 2 Then
                ' Same construction for the societário ledger; its function receives no obraSCP
                ' argument, and the sum goes into SaldoSocietario while Saldo stays 0.
                strLancamentosSocietario = "SELECT NumMsc_dre, Ano_dre, Parte_dre, Grupo_dre, Sinal, UsarSinalSaldo_dre, ContasInner.Descricao, 0 AS Saldo, COALESCE(SUM(SaldoAtual), 0) AS SaldoSocietario" &
                                IIf(buscarAgrupadores, " , Conta " & IIf(gerarSPED And gerarPorCentroCusto, ", Obra_lf", "") & ", Tipo_plc", "") &
                                ", Ordem_dre, Ordem_dreg " & vbNewLine &
                                " FROM" & IIf(gerarSPED, " fn_MontarDRESocietario_SPED", " fn_MontarDRESocietario") & "(" & numeroMascara & ", '" & Replace(empresas, "'", "''") & "', " & anoFiscal & ", " & strDataINI & "," & strDataFIM & "," & strMes & ")" &
                                vbNewLine &
                                " RIGHT JOIN (" & vbNewLine

                ' Separate temp table name so both ledgers can be built within one call when
                ' tipoLancamento is 2.
                DAL.UAUADODBUtil.Cnuau.Execute($"IF OBJECT_ID(N'TEMPDB..#TabelaContasInnerSocietario',N'U') IS NOT NULL DROP TABLE #TabelaContasInnerSocietario")

                sql = $"SELECT * INTO #TabelaContasInnerSocietario FROM ({strQuery}" _
                & "         SELECT NumMsc_dreg, Ano_dreg, Parte_dreg, Grupo_dreg, TipoCalculo_dre AS Sinal, UsarSinalSaldo_dre, Desc_dreg AS Descricao, COALESCE(Conta_drec, '') AS Conta_drec, tipo_plc, Ordem_dre, Ordem_dreg " & vbNewLine &
                "         FROM DREGrupo" & vbNewLine &
                "          INNER JOIN DRE " & vbNewLine &
                "             ON  DRE.NumMsc_dre = DREGrupo.NumMsc_dreg  " & vbNewLine &
                "             AND DRE.Ano_dre = DREGrupo.Ano_dreg  " & vbNewLine &
                "             AND DRE.Parte_dre = DREGrupo.Parte_dreg " & vbNewLine &
                "         LEFT JOIN DREConta " & vbNewLine &
                "            ON  DREConta.NumMsc_drec = DREGrupo.NumMsc_dreg" & vbNewLine &
                "            AND DREConta.Ano_drec    = DREGrupo.Ano_dreg" & vbNewLine &
                "            AND DREConta.Parte_drec  = DREGrupo.Parte_dreg" & vbNewLine &
                "            AND DREConta.Grupo_drec  = DREGrupo.Grupo_dreg" & vbNewLine &
                "         LEFT JOIN PlanoContas " & vbNewLine &
                "            ON PlanoContas.NumMsc_plc = DREConta.NumMsc_drec" & vbNewLine &
                "            AND PlanoContas.Ano_plc   = DREConta.Ano_drec" & vbNewLine &
                "            AND PlanoContas.Conta_plc = DREConta.Conta_drec ) AS X" & vbNewLine

                DAL.UAUADODBUtil.Cnuau.Execute(sql)

                strLancamentosSocietario = strLancamentosSocietario &
                "    SELECT * FROM #TabelaContasInnerSocietario" &
                "        ) ContasInner " & vbNewLine &
                "    ON  NumMsc_plc = ContasInner.NumMsc_dre" & vbNewLine &
                "    AND Ano_plc    = ContasInner.Ano_dre" & vbNewLine &
                "    AND Conta_plc  = ContasInner.Conta" & vbNewLine &
                " WHERE  ContasInner.NumMsc_dre = " & numeroMascara & vbNewLine &
                "    AND ContasInner.Ano_dre    = " & anoFiscal & vbNewLine &
                 " GROUP BY NumMsc_dre, Ano_dre, Parte_dre, Grupo_dre, ContasInner.Descricao, Sinal, UsarSinalSaldo_dre" &
                 IIf(buscarAgrupadores, " , Conta" & IIf(gerarSPED And gerarPorCentroCusto, ", Obra_lf ", "") & ", Tipo_plc", "") &
                 ", Ordem_dre, Ordem_dreg " & vbNewLine
            End If

            Select Case tipoLancamento
                Case 0
                    sql = strLancamentosManual
                Case 1
                    sql = strLancamentosSocietario
                Case 2
                    ' Combined mode sums both ledgers per DRE line, leaving Saldo and
                    ' SaldoSocietario in separate columns.
                    sql = "SELECT NumMsc_dre, Ano_dre, Parte_dre, Grupo_dre, Sinal, UsarSinalSaldo_dre, Descricao " &
                                IIf(buscarAgrupadores, " , Conta, Tipo_plc", "") & ", Ordem_dre, Ordem_dreg " & vbNewLine &
                                "        ,SUM(Saldo) AS Saldo, SUM(SaldoSocietario) AS SaldoSocietario" & vbNewLine &
                                " FROM (" & vbNewLine &
                                strLancamentosManual & vbNewLine &
                                " UNION ALL" & vbNewLine &
                                strLancamentosSocietario & vbNewLine &
                                "      ) AS Consulta" & vbNewLine &
                                " GROUP BY NumMsc_dre, Ano_dre, Parte_dre, Grupo_dre, Sinal, UsarSinalSaldo_dre, Descricao " &
                                IIf(buscarAgrupadores, " , Conta, Tipo_plc", "") & ", Ordem_dre, Ordem_dreg " & vbNewLine
            End Select

            ' When an output table name is given, the result is stored there on the Cnuau
            ' connection and the returned text only reads it back in DRE order; the name is
            ' embedded as given.
            If tabelaTemporariaSaida <> "" Then
                DAL.UAUADODBUtil.Cnuau.Execute($"SELECT * INTO {tabelaTemporariaSaida} FROM ( {sql}) tabela")

                sql = $"SELECT * FROM {tabelaTemporariaSaida}  ORDER BY Ordem_dre, Ordem_dreg"
            Else
                sql = sql & " ORDER BY Ordem_dre, Ordem_dreg"
            End If

            Return sql
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the DRE query with SPED and cost-centre options at their False defaults and runs it
    ''' through SQLExecutar, returning the recordset in Ordem_dre, Ordem_dreg order.
    ''' </summary>
    Public Function ConsultarGrupoDRE(anoFiscal As Integer, numeroMascara As Integer, empresas As String, tipoFechamento As Byte,
                              tipoLancamento As Byte, Optional buscarAgrupadores As Boolean = False,
                              Optional mes As Integer = 0, Optional obraSCP As String = "", Optional tabelaTemporariaSaida As String = "") As Recordset
        Dim rst As Recordset

        Try
            rst = SQLExecutar.LoadSqlRecordset(ConsultaGrupoDRE(anoFiscal, numeroMascara, empresas, tipoFechamento,
                              tipoLancamento, buscarAgrupadores, mes, obraSCP))
        Catch ex As Exception
            Throw
        End Try

        Return rst
    End Function

    ''' <summary>
    ''' True when Balanco holds at least one row for the mask and year, judged by the RecordCount of
    ''' the loaded recordset.
    ''' </summary>
    Public Function ExisteBalancoNoPeriodo(anoFiscal As Integer, numeroMascara As Integer) As Boolean
        Dim strSelect As String = ""

        Try
            strSelect = "SELECT * FROM Balanco WHERE NumMsc_bal = " & numeroMascara & " AND Ano_bal = " & anoFiscal
            Return SQLExecutar.LoadSqlRecordset(strSelect).RecordCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads only the Tipo_bal = 1 row of the mask and year, with its root account and
    ''' BalancoPersonalizado_bal flag.
    ''' </summary>
    Public Function ConsultarBalanco(anoFiscal As Integer, numeroMascara As Integer) As Recordset
        Dim sql As String = ""

        Try
            sql = " SELECT GrupoAtivoPassivo_bal, BalancoPersonalizado_bal FROM Balanco WHERE NumMsc_bal = " & numeroMascara & " AND Ano_bal = " & anoFiscal & " AND Tipo_bal = 1"
            Return SQLExecutar.LoadSqlRecordset(sql)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns SQL yielding two totals per mask and year for one group: the Saldo12 of its root
    ''' account, labelled ATIVO or PASSIVO, and the summed Saldo12 of all accounts listed in
    ''' BalancoConta, labelled VALORCONTAS. tipoDeBalanco 0 reads the manual function, any other
    ''' value the societário one.
    ''' </summary>
    Public Function MontarConsultarBalanco(anoFiscal As Integer, numeroMascara As Integer, empresas As String, periodo As Integer, grupoDeContas As String, tipoDeBalanco As Integer) As String
        Dim sql As String = ""

        Try
            If tipoDeBalanco = 0 Then 'MANUAL
                sql = " SELECT NumMsc_bal, Ano_bal, Desc_bal AS Descricao, SUM(Saldo12) AS Saldo" _
                    & " FROM Fn_PlanoDeContasAnual(" & numeroMascara & ",'" & Replace(empresas, "'", "''") & "', " & anoFiscal & ", " & periodo & ", '')"
            Else ' PERSONALIZADO
                sql = " SELECT NumMsc_bal, Ano_bal, Desc_bal AS Descricao, SUM(Saldo12) AS Saldo" _
                            & " FROM Fn_PlanoDeContasSocietarioAnual(" & numeroMascara & ",'" & Replace(empresas, "'", "''") & "', " & anoFiscal & ", " & periodo & ", '')"
            End If
            sql = sql & " RIGHT JOIN ("
            sql = sql & "     SELECT * FROM ("
            sql = sql & "        SELECT NumMsc_bal, Ano_bal, Tipo_bal,"
            sql = sql & "        CASE WHEN Tipo_bal = 1 THEN 'ATIVO' ELSE 'PASSIVO' END AS Desc_bal, GrupoAtivoPassivo_bal AS Conta"
            sql = sql & "        FROM Balanco"
            sql = sql & "        UNION ALL"
            sql = sql & "        SELECT NumMsc_balg, Ano_balg, Tipo_balg, 'VALORCONTAS' AS Desc_balg, COALESCE(Conta_balc, '') AS Conta_balc"
            sql = sql & "        FROM BalancoGrupo"
            sql = sql & "        LEFT JOIN BalancoConta ON BalancoConta.NumMsc_balc = BalancoGrupo.NumMsc_balg"
            sql = sql & "        AND BalancoConta.Ano_balc = BalancoGrupo.Ano_balg"
            sql = sql & "        AND BalancoConta.Tipo_balc = BalancoGrupo.Tipo_balg"
            ' Unlike the balance-sheet query, accounts match their group exactly here, so
            ' sub-group prefixes are not followed.
            sql = sql & "        AND BalancoConta.Grupo_balc = BalancoGrupo.Grupo_balg"
            sql = sql & "    ) Contas"
            sql = sql & " ) ContasInner"
            sql = sql & " ON NumMsc_plc = ContasInner.NumMsc_bal"
            sql = sql & " AND Ano_plc = ContasInner.Ano_bal"
            sql = sql & " AND Conta_plc = ContasInner.Conta"
            sql = sql & " WHERE ContasInner.NumMsc_bal = " & numeroMascara
            sql = sql & " AND ContasInner.Ano_bal = " & anoFiscal
            sql = sql & " AND Tipo_bal = " & grupoDeContas

            sql = sql & " GROUP BY NumMsc_bal, Ano_bal, Desc_bal"
            ' Sorting by Descricao places ATIVO or PASSIVO before VALORCONTAS, which
            ' ValidarValorDoBalanco relies on to read the root total before the account total it
            ' compares against.
            sql = sql & " ORDER BY NumMsc_bal, Ano_bal, Descricao"

            MontarConsultarBalanco = sql
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Checks for asset (i = 1) and liability (i = 2) groups that the configured accounts add up to
    ''' the root account balance, returning one line per mismatch or an empty string when both
    ''' match. The month is passed as the period argument of MontarConsultarBalanco.
    ''' </summary>
    Public Function ValidarValorDoBalanco(anoFiscal As Integer, numeroMascara As Integer, empresas As String, mes As Integer, tipoDeBalanco As Integer) As String
        Dim sql As String = ""
        Dim msg As String = ""
        Dim rst As Recordset
        Dim descricao As Object
        Dim valorDoGrupoAtivoPassivo As Double
        Dim valorDoGrupoContas As Double

        Try


            For i As Integer = 1 To 2
                valorDoGrupoAtivoPassivo = 0
                valorDoGrupoContas = 0
                sql = MontarConsultarBalanco(anoFiscal, numeroMascara, empresas, mes, i, tipoDeBalanco)
                rst = SQLExecutar.LoadSqlRecordset(sql)
                Do While rst.EOF = False
                    descricao = rst.Fields("Descricao").Value
                    If descricao = "ATIVO" OrElse descricao = "PASSIVO" Then
                        ' trataNulo turns a NULL sum into 0, so a group with no balance compares
                        ' as 0 instead of failing on DBNull.
                        valorDoGrupoAtivoPassivo = trataNulo(rst.Fields("Saldo").Value)
                    ElseIf descricao = "VALORCONTAS" Then
                        valorDoGrupoContas = trataNulo(rst.Fields("Saldo").Value)
                        ' Exact Double comparison; e.g. an asset root of 1000 against accounts
                        ' summing 950 adds a line showing both values formatted with thousands
                        ' separators and two decimals.
                        If valorDoGrupoAtivoPassivo <> valorDoGrupoContas Then
                            ' The asset pass runs first while msg is still empty, so assigning
                            ' there and appending on the liability pass keeps both lines when both
                            ' mismatch.
                            If i = 1 Then
                                msg = "* O somatório das contas do ativo selecionadas (" & Format(valorDoGrupoContas, "Standard") &
                                    ") está diferente do valor total do ativo (" & Format(valorDoGrupoAtivoPassivo, "Standard") & ")." & vbCrLf
                            Else
                                msg &= "* O somatório das contas do passivo selecionadas (" & Format(valorDoGrupoContas, "Standard") &
                                                                    ") está diferente do valor total do Passivo (" & Format(valorDoGrupoAtivoPassivo, "Standard") & ")." & vbCrLf
                            End If
                        End If
                    End If
                    rst.MoveNext()
                Loop
            Next

            Return msg

        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

#Region "LANÇAMENTOS CONTÁBEIS"

#Region "APURAÇÃO IRPJ / CSLL"

    ''' <summary>
    ''' Builds a UNION ALL of six blocks, one per ApuracaoIRPJCSLL field, each spread over works by
    ''' multiplying by PorcReceita_aiceo and rounding each product to two decimals before summing;
    ''' CampoApuracao names the field and CAP carries the field's own Cap column. strDtIni and
    ''' strDtFim are inserted as written, so they must be quoted SQL date literals.
    ''' </summary>
    Public Function MontaConsultaLancApuracaoIRPJCSLL(lngEmpresa As Integer,
                                                      blnFiltrarEmpresa As Boolean,
                                                      strDtIni As String, strDtFim As String) As String
        Dim strSql As New StringBuilder

        Try
            '*******  IRRF retido *******
            strSql.AppendLine("SELECT ApuracaoIRPJCSLL.Empresa_aic, ApuracaoIRPJCSLL.Num_aic, ApuracaoIRPJCSLLEmpObra.Empresa_aiceo, ApuracaoIRPJCSLLEmpObra.Obra_aiceo, ApuracaoIRPJCSLL.CapIRRFRetido_aic AS CAP, ")
            ' Periodo_aic * 3 gives the quarter's last month, and DataApuracao is the first day of
            ' that month: Periodo 2 of 2023 gives '01/6/2023' read as day/month (style 103), that
            ' is 1 June 2023.
            strSql.AppendLine("CONVERT(DATETIME, '01/' + CAST(ApuracaoIRPJCSLL.Periodo_aic * 3 AS VARCHAR) + '/' + CAST(ApuracaoIRPJCSLL.Ano_aic AS VARCHAR), 103) AS DataApuracao, ")
            strSql.AppendLine("SUM(ROUND(ValIRRFretido_aic * ApuracaoIRPJCSLLEmpObra.PorcReceita_aiceo, 2)) AS Valor, ")
            strSql.AppendLine("ApuracaoIRPJCSLL.Ano_aic, ApuracaoIRPJCSLL.Periodo_aic, 'IRRF_retido' AS CampoApuracao ")
            strSql.AppendLine("FROM ApuracaoIRPJCSLL ")
            strSql.AppendLine("INNER JOIN ApuracaoIRPJCSLLEmpObra ")
            strSql.AppendLine("ON ApuracaoIRPJCSLLEmpObra.NumAic_aiceo = ApuracaoIRPJCSLL.Num_aic ")
            ' The filter builds the same date as month/day text read with style 101, so the
            ' BETWEEN compares the first day of the quarter's last month, 1 June 2023 in the
            ' example, with the given bounds.
            strSql.AppendLine("WHERE CONVERT(DATETIME, CAST(ApuracaoIRPJCSLL.Periodo_aic * 3 AS VARCHAR) + '/01/' + CAST(ApuracaoIRPJCSLL.Ano_aic AS VARCHAR), 101) ")
            strSql.AppendLine("BETWEEN " & strDtIni & " AND " & strDtFim)
            If blnFiltrarEmpresa Then
                strSql.AppendLine("AND Empresa_aic = " & lngEmpresa)
            End If
            ' A block produces rows only when its Cap column is filled and its amount is positive;
            ' a retained-IRRF row also requires ValIRPJpagar_aic above zero.
            strSql.AppendLine("AND ISNULL(CapIRRFRetido_aic, '') <> '' ")
            strSql.AppendLine("AND ValIRRFretido_aic > 0 ")
            strSql.AppendLine("AND ValIRPJpagar_aic > 0 ")
            strSql.AppendLine("GROUP BY ApuracaoIRPJCSLL.Empresa_aic, ApuracaoIRPJCSLL.Num_aic, ApuracaoIRPJCSLLEmpObra.Empresa_aiceo, ApuracaoIRPJCSLLEmpObra.Obra_aiceo, ")
            strSql.AppendLine("ApuracaoIRPJCSLL.CapIRRFRetido_aic, ApuracaoIRPJCSLL.Periodo_aic, ApuracaoIRPJCSLL.Ano_aic ")
            strSql.AppendLine("UNION ALL ")

            '*******  IRPJ - Total *******
            strSql.AppendLine("SELECT ApuracaoIRPJCSLL.Empresa_aic, ApuracaoIRPJCSLL.Num_aic, ApuracaoIRPJCSLLEmpObra.Empresa_aiceo, ApuracaoIRPJCSLLEmpObra.Obra_aiceo, ApuracaoIRPJCSLL.CapIRPJTotal_aic AS CAP, ")
            strSql.AppendLine("CONVERT(DATETIME, '01/' + CAST(ApuracaoIRPJCSLL.Periodo_aic * 3 AS VARCHAR) + '/' + CAST(ApuracaoIRPJCSLL.Ano_aic AS VARCHAR), 103) AS DataApuracao, ")
            strSql.AppendLine("SUM(ROUND(ValTotIRPJ_aic * ApuracaoIRPJCSLLEmpObra.PorcReceita_aiceo, 2)) AS Valor, ")
            strSql.AppendLine("ApuracaoIRPJCSLL.Ano_aic, ApuracaoIRPJCSLL.Periodo_aic, 'IRPJ_Total' AS CampoApuracao ")
            strSql.AppendLine("FROM ApuracaoIRPJCSLL ")
            strSql.AppendLine("INNER JOIN ApuracaoIRPJCSLLEmpObra ")
            strSql.AppendLine("ON ApuracaoIRPJCSLLEmpObra.NumAic_aiceo = ApuracaoIRPJCSLL.Num_aic ")
            strSql.AppendLine("WHERE CONVERT(DATETIME, CAST(ApuracaoIRPJCSLL.Periodo_aic * 3 AS VARCHAR) + '/01/' + CAST(ApuracaoIRPJCSLL.Ano_aic AS VARCHAR), 101) ")
            strSql.AppendLine("BETWEEN " & strDtIni & " AND " & strDtFim)
            If blnFiltrarEmpresa Then
                strSql.AppendLine("AND Empresa_aic = " & lngEmpresa)
            End If
            strSql.AppendLine("AND ISNULL(CapIRPJTotal_aic, '') <> '' ")
            strSql.AppendLine("AND ValTotIRPJ_aic > 0 ")
            ' The total block requires ValIRPJpagar_aiceo equal to zero, checked per work row.
            strSql.AppendLine("AND ValIRPJpagar_aiceo = 0 ")
            strSql.AppendLine("GROUP BY ApuracaoIRPJCSLL.Empresa_aic, ApuracaoIRPJCSLLEmpObra.Empresa_aiceo, ApuracaoIRPJCSLLEmpObra.Obra_aiceo, ")
            strSql.AppendLine("ApuracaoIRPJCSLL.CapIRPJTotal_aic, ApuracaoIRPJCSLL.Num_aic, ApuracaoIRPJCSLL.Periodo_aic, ApuracaoIRPJCSLL.Ano_aic ")
            strSql.AppendLine("UNION ALL ")

            '*******  IRPJ - Crédito *******
            strSql.AppendLine("SELECT ApuracaoIRPJCSLL.Empresa_aic, ApuracaoIRPJCSLL.Num_aic, ApuracaoIRPJCSLLEmpObra.Empresa_aiceo, ApuracaoIRPJCSLLEmpObra.Obra_aiceo, ApuracaoIRPJCSLL.CapIRPJCredito_aic AS CAP, ")
            strSql.AppendLine("CONVERT(DATETIME, '01/' + CAST(ApuracaoIRPJCSLL.Periodo_aic * 3 AS VARCHAR) + '/' + CAST(ApuracaoIRPJCSLL.Ano_aic AS VARCHAR), 103) AS DataApuracao, ")
            strSql.AppendLine("SUM(ROUND(ValCreditoPeriodoIRPJ_aic * ApuracaoIRPJCSLLEmpObra.PorcReceita_aiceo, 2)) AS Valor, ")
            strSql.AppendLine("ApuracaoIRPJCSLL.Ano_aic, ApuracaoIRPJCSLL.Periodo_aic, 'IRPJ_Credito' AS CampoApuracao ")
            strSql.AppendLine("FROM ApuracaoIRPJCSLL ")
            strSql.AppendLine("INNER JOIN ApuracaoIRPJCSLLEmpObra ")
            strSql.AppendLine("ON ApuracaoIRPJCSLLEmpObra.NumAic_aiceo = ApuracaoIRPJCSLL.Num_aic ")
            strSql.AppendLine("WHERE CONVERT(DATETIME, CAST(ApuracaoIRPJCSLL.Periodo_aic * 3 AS VARCHAR) + '/01/' + CAST(ApuracaoIRPJCSLL.Ano_aic AS VARCHAR), 101) ")
            strSql.AppendLine("BETWEEN " & strDtIni & " AND " & strDtFim)
            If blnFiltrarEmpresa Then
                strSql.AppendLine("AND Empresa_aic = " & lngEmpresa)
            End If
            strSql.AppendLine("AND ISNULL(CapIRPJCredito_aic, '') <> '' ")
            strSql.AppendLine("AND ValCreditoPeriodoIRPJ_aic > 0 ")
            strSql.AppendLine("GROUP BY ApuracaoIRPJCSLL.Empresa_aic, ApuracaoIRPJCSLL.Num_aic, ApuracaoIRPJCSLLEmpObra.Empresa_aiceo, ApuracaoIRPJCSLLEmpObra.Obra_aiceo, ")
            strSql.AppendLine("ApuracaoIRPJCSLL.CapIRPJCredito_aic, ApuracaoIRPJCSLL.Periodo_aic, ApuracaoIRPJCSLL.Ano_aic ")
            strSql.AppendLine("UNION ALL ")

            '*******  CSLL retido *******
            strSql.AppendLine("SELECT ApuracaoIRPJCSLL.Empresa_aic, ApuracaoIRPJCSLL.Num_aic, ApuracaoIRPJCSLLEmpObra.Empresa_aiceo, ApuracaoIRPJCSLLEmpObra.Obra_aiceo, ApuracaoIRPJCSLL.CapCSLLRetida_aic AS CAP, ")
            strSql.AppendLine("CONVERT(DATETIME, '01/' + CAST(ApuracaoIRPJCSLL.Periodo_aic * 3 AS VARCHAR) + '/' + CAST(ApuracaoIRPJCSLL.Ano_aic AS VARCHAR), 103) AS DataApuracao, ")
            strSql.AppendLine("SUM(ROUND(ValCSLLretida_aic * ApuracaoIRPJCSLLEmpObra.PorcReceita_aiceo, 2)) AS Valor, ")
            strSql.AppendLine("ApuracaoIRPJCSLL.Ano_aic, ApuracaoIRPJCSLL.Periodo_aic, 'CSLL_retida' AS CampoApuracao ")
            strSql.AppendLine("FROM ApuracaoIRPJCSLL ")
            strSql.AppendLine("INNER JOIN ApuracaoIRPJCSLLEmpObra ")
            strSql.AppendLine("ON ApuracaoIRPJCSLLEmpObra.NumAic_aiceo = ApuracaoIRPJCSLL.Num_aic ")
            strSql.AppendLine("WHERE CONVERT(DATETIME, CAST(ApuracaoIRPJCSLL.Periodo_aic * 3 AS VARCHAR) + '/01/' + CAST(ApuracaoIRPJCSLL.Ano_aic AS VARCHAR), 101) ")
            strSql.AppendLine("BETWEEN " & strDtIni & " AND " & strDtFim)
            If blnFiltrarEmpresa Then
                strSql.AppendLine("AND Empresa_aic = " & lngEmpresa)
            End If
            strSql.AppendLine("AND ISNULL(CapCSLLRetida_aic, '') <> '' ")
            strSql.AppendLine("AND ValCSLLretida_aic > 0 ")
            ' The retained-CSLL block also requires ValCSLLpagar_aiceo above zero, while the CSLL
            ' total block below requires it equal to zero.
            strSql.AppendLine("AND ValCSLLpagar_aiceo > 0 ")
            strSql.AppendLine("GROUP BY ApuracaoIRPJCSLL.Empresa_aic, ApuracaoIRPJCSLL.Num_aic, ApuracaoIRPJCSLLEmpObra.Empresa_aiceo, ApuracaoIRPJCSLLEmpObra.Obra_aiceo, ")
            strSql.AppendLine("ApuracaoIRPJCSLL.CapCSLLRetida_aic, ApuracaoIRPJCSLL.Periodo_aic, ApuracaoIRPJCSLL.Ano_aic ")
            strSql.AppendLine("UNION ALL ")

            '*******  CSLL - Total *******
            strSql.AppendLine("SELECT ApuracaoIRPJCSLL.Empresa_aic, ApuracaoIRPJCSLL.Num_aic, ApuracaoIRPJCSLLEmpObra.Empresa_aiceo, ApuracaoIRPJCSLLEmpObra.Obra_aiceo, ApuracaoIRPJCSLL.CapCSLLTotal_aic AS CAP, ")
            strSql.AppendLine("CONVERT(DATETIME, '01/' + CAST(ApuracaoIRPJCSLL.Periodo_aic * 3 AS VARCHAR) + '/' + CAST(ApuracaoIRPJCSLL.Ano_aic AS VARCHAR), 103) AS DataApuracao, ")
            strSql.AppendLine("SUM(ROUND(ValCSLL_aic * ApuracaoIRPJCSLLEmpObra.PorcReceita_aiceo, 2)) AS Valor, ")
            strSql.AppendLine("ApuracaoIRPJCSLL.Ano_aic, ApuracaoIRPJCSLL.Periodo_aic, 'CSLL_Total' AS CampoApuracao ")
            strSql.AppendLine("FROM ApuracaoIRPJCSLL ")
            strSql.AppendLine("INNER JOIN ApuracaoIRPJCSLLEmpObra ")
            strSql.AppendLine("ON ApuracaoIRPJCSLLEmpObra.NumAic_aiceo = ApuracaoIRPJCSLL.Num_aic ")
            strSql.AppendLine("WHERE CONVERT(DATETIME, CAST(ApuracaoIRPJCSLL.Periodo_aic * 3 AS VARCHAR) + '/01/' + CAST(ApuracaoIRPJCSLL.Ano_aic AS VARCHAR), 101) ")
            strSql.AppendLine("BETWEEN " & strDtIni & " AND " & strDtFim)
            If blnFiltrarEmpresa Then
                strSql.AppendLine("AND Empresa_aic = " & lngEmpresa)
            End If
            strSql.AppendLine("AND ISNULL(CapCSLLTotal_aic, '') <> '' ")
            strSql.AppendLine("AND ValCSLL_aic > 0 ")
            strSql.AppendLine("AND ValCSLLpagar_aiceo = 0 ")
            strSql.AppendLine("GROUP BY ApuracaoIRPJCSLL.Empresa_aic, ApuracaoIRPJCSLL.Num_aic, ApuracaoIRPJCSLLEmpObra.Empresa_aiceo, ApuracaoIRPJCSLLEmpObra.Obra_aiceo, ")
            strSql.AppendLine("ApuracaoIRPJCSLL.CapCSLLTotal_aic, ApuracaoIRPJCSLL.Periodo_aic, ApuracaoIRPJCSLL.Ano_aic ")
            strSql.AppendLine("UNION ALL ")

            '*******  CSLL - Crédito *******
            strSql.AppendLine("SELECT ApuracaoIRPJCSLL.Empresa_aic, ApuracaoIRPJCSLL.Num_aic, ApuracaoIRPJCSLLEmpObra.Empresa_aiceo, ApuracaoIRPJCSLLEmpObra.Obra_aiceo, ApuracaoIRPJCSLL.CapCSLLCredito_aic AS CAP, ")
            strSql.AppendLine("CONVERT(DATETIME, '01/' + CAST(ApuracaoIRPJCSLL.Periodo_aic * 3 AS VARCHAR) + '/' + CAST(ApuracaoIRPJCSLL.Ano_aic AS VARCHAR), 103) AS DataApuracao, ")
            strSql.AppendLine("SUM(ROUND(ValCreditoPeriodoCSLL_aic * ApuracaoIRPJCSLLEmpObra.PorcReceita_aiceo, 2)) AS Valor, ")
            strSql.AppendLine("ApuracaoIRPJCSLL.Ano_aic, ApuracaoIRPJCSLL.Periodo_aic, 'CSLL_Credito' AS CampoApuracao ")
            strSql.AppendLine("FROM ApuracaoIRPJCSLL ")
            strSql.AppendLine("INNER JOIN ApuracaoIRPJCSLLEmpObra ")
            strSql.AppendLine("ON ApuracaoIRPJCSLLEmpObra.NumAic_aiceo = ApuracaoIRPJCSLL.Num_aic ")
            strSql.AppendLine("WHERE CONVERT(DATETIME, CAST(ApuracaoIRPJCSLL.Periodo_aic * 3 AS VARCHAR) + '/01/' + CAST(ApuracaoIRPJCSLL.Ano_aic AS VARCHAR), 101) ")
            strSql.AppendLine("BETWEEN " & strDtIni & " AND " & strDtFim)
            If blnFiltrarEmpresa Then
                strSql.AppendLine("AND Empresa_aic = " & lngEmpresa)
            End If
            strSql.AppendLine("AND ISNULL(CapCSLLCredito_aic, '') <> '' ")
            strSql.AppendLine("AND ValCreditoPeriodoCSLL_aic > 0 ")
            strSql.AppendLine("GROUP BY ApuracaoIRPJCSLL.Empresa_aic, ApuracaoIRPJCSLL.Num_aic, ApuracaoIRPJCSLL.Num_aic, ApuracaoIRPJCSLLEmpObra.Empresa_aiceo, ApuracaoIRPJCSLLEmpObra.Obra_aiceo, ")
            strSql.AppendLine("ApuracaoIRPJCSLL.CapCSLLCredito_aic, ApuracaoIRPJCSLL.Periodo_aic, ApuracaoIRPJCSLL.Ano_aic ")

            Return strSql.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "CONSULTAR LANCAMENTOS GERADOS PELO FATO CONTÁBIL"

    ''' <summary>Kind of accounting process of a generated entry (bytTipoProcLanc).</summary>
    Public Enum EnumTipoLancamentoContabil As Byte
        ''' <summary>
        ''' The only value ConsultarFatoGeradorLancContabil2 handles; any other bytTipoProcLanc
        ''' makes it return an empty string.
        ''' </summary>
        ApuracaoIRPJCSLL = 0
    End Enum

    ''' <summary>Screen a query is called from (bytOrigemChamada).</summary>
    Public Enum EnumTela As Byte
        ''' <summary>
        ''' Compared with bytOrigemChamada; every other value takes the non-export path of
        ''' ConsultarFatoGeradorLancContabil2.
        ''' </summary>
        Exportacao = 0
    End Enum

    ''' <summary>
    ''' Returns SQL relating accounting entries to the IRPJ/CSLL apurações that produced them. The
    ''' export screen starts from the entry identifiers and looks up their apurações; other screens
    ''' start from the apurações of the period and look up their entries. HistContabil reads like
    ''' "Provisão de apuração do imposto IRPJ Total" for CampoApuracao IRPJ_Total.
    ''' </summary>
    Public Function ConsultarFatoGeradorLancContabil2(bytTipoProcLanc As Byte,
                                                      dblNumLanc As Double,
                                                      intEmpresaLanc As Integer,
                                                      bytOrigemChamada As Byte,
                                                      bytLancContabeis As Byte,
                                                      dtDataInicial As Date,
                                                      dtDataFinal As Date,
                                                      Optional strTabelaFatoContabeis As String = "",
                                                      Optional blnBuscandoDiario As Boolean = False,
                                                      Optional strContaContabil As String = "") As String
        Dim sql As New StringBuilder

        Select Case bytTipoProcLanc
            ' *************** Consulta Dados - Apuração IRPJ / CSLL Lucro Presumido ***************
            Case EnumTipoLancamentoContabil.ApuracaoIRPJCSLL
                ' DISTINCT drops repeated rows from the joins, and ISNULL prefers the apuração's
                ' own CAP, falling back to the entry's Cap_ilc when no apuração row matched.
                sql.AppendLine("SELECT DISTINCT EmpresaLf_ilc, Data_ilc, TipoLanc_ilc, ISNULL(CAP, Cap_ilc) AS Cap_ilc,")
                sql.AppendLine("   Valor, DataApuracao, Num_aic, 'Provisão de apuração do imposto ' + REPLACE(ApuracaoIRPJCSLL.CampoApuracao , '_', ' ') AS HistContabil, ContaContabil_ilc,")

                If bytOrigemChamada = EnumTela.Exportacao Then
                    sql.AppendLine("   TipoProcessamento_ilc, EmpresaApur_ilc, ObraApur_ilc, NumApur_ilc,")
                    sql.AppendLine("   AnoApur_ilc, CAST(PeriodoApur_ilc AS VARCHAR) + 'º Trimestre' AS PeriodoApur_ilc, REPLACE(CampoApur_ilc , '_', ' ') AS CampoApur_ilc,")
                    sql.AppendLine("   CASE WHEN NumApur_ilc IS NULL THEN 0 ELSE 1 END Link_ilc")
                    sql.AppendLine("FROM VwIdentificadorLancContabil_ApuracaoIRPJCSLLLucroPresumido")
                    sql.AppendLine("LEFT JOIN (")
                    ' The apuração range starts at the first day of dtDataInicial's month, so a
                    ' start of the 20th still includes apurações dated on the 1st of that month.
                    sql.AppendLine(MontaConsultaLancApuracaoIRPJCSLL(0, False, MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dtDataInicial), False), MetodosGerais.FormatarDataBD(dtDataFinal, False)))
                    sql.AppendLine(") AS ApuracaoIRPJCSLL")
                    sql.AppendLine("   ON EmpresaApur_ilc = ApuracaoIRPJCSLL.Empresa_aic")
                    sql.AppendLine("   AND NumApur_ilc = ApuracaoIRPJCSLL.Num_aic")
                    sql.AppendLine("   AND AnoApur_ilc = ApuracaoIRPJCSLL.Ano_aic")
                    sql.AppendLine("   AND PeriodoApur_ilc = ApuracaoIRPJCSLL.Periodo_aic")
                    sql.AppendLine("   AND ObraApur_ilc = ApuracaoIRPJCSLL.Obra_aiceo")
                    sql.AppendLine("   AND CampoApur_ilc = ApuracaoIRPJCSLL.CampoApuracao")
                Else
                    ' No identifier row may exist on this path, so the process type is emitted as
                    ' a constant and the apuração columns stand in for the identifier columns.
                    sql.AppendLine(bytTipoProcLanc & " AS TipoProcessamento_ilc, Empresa_aic AS EmpresaApur_ilc, Obra_aiceo AS ObraApur_ilc, Num_aic AS NumApur_ilc,")
                    sql.AppendLine("   Ano_aic as AnoApur_ilc, CAST(Periodo_aic AS VARCHAR) + 'º Trimestre' AS PeriodoApur_ilc, REPLACE(CampoApuracao , '_', ' ') AS CampoApur_ilc,")
                    sql.AppendLine("   CASE WHEN EmpresaLf_ilc IS NULL THEN 0 ELSE 1 END Link_ilc")
                    sql.AppendLine("FROM (")
                    sql.AppendLine(MontaConsultaLancApuracaoIRPJCSLL(0, False, MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dtDataInicial), False), MetodosGerais.FormatarDataBD(dtDataFinal, False)))
                    sql.AppendLine(") AS ApuracaoIRPJCSLL")

                    ' bytLancContabeis 1 keeps only apurações that already have entries; other
                    ' values keep all, and 0 further down narrows to those without entries.
                    If bytLancContabeis = 1 Then
                        sql.AppendLine("INNER JOIN VwIdentificadorLancContabil_ApuracaoIRPJCSLLLucroPresumido")
                    Else
                        sql.AppendLine("LEFT JOIN VwIdentificadorLancContabil_ApuracaoIRPJCSLLLucroPresumido")
                    End If

                    sql.AppendLine("   ON EmpresaApur_ilc = ApuracaoIRPJCSLL.Empresa_aic")
                    sql.AppendLine("   AND NumApur_ilc = ApuracaoIRPJCSLL.Num_aic")
                    sql.AppendLine("   AND AnoApur_ilc = ApuracaoIRPJCSLL.Ano_aic")
                    sql.AppendLine("   AND PeriodoApur_ilc = ApuracaoIRPJCSLL.Periodo_aic")
                    sql.AppendLine("   AND ObraApur_ilc = ApuracaoIRPJCSLL.Obra_aiceo")
                    sql.AppendLine("   AND CampoApur_ilc = ApuracaoIRPJCSLL.CampoApuracao")
                End If

                If bytOrigemChamada = EnumTela.Exportacao Or blnBuscandoDiario Then
                    If bytOrigemChamada = EnumTela.Exportacao Then
                        ' Export: a single entry chosen by company and entry number.
                        sql.AppendLine("WHERE EmpresaLf_ilc = " & intEmpresaLanc)
                        sql.AppendLine("   AND NumLf_ilc = " & dblNumLanc)
                    Else
                        ' Diário search: strTabelaFatoContabeis names a table joined on company,
                        ' entry number, process type, date and account, and its rows are filtered
                        ' to this process type and to strContaContabil with quotes doubled.
                        sql.AppendLine("INNER JOIN " & strTabelaFatoContabeis & " AS TabelaFatoContabeis")
                        sql.AppendLine("   ON VwIdentificadorLancContabil_ApuracaoIRPJCSLLLucroPresumido.EmpresaLf_ilc = TabelaFatoContabeis.Empresa_lf")
                        sql.AppendLine("   AND VwIdentificadorLancContabil_ApuracaoIRPJCSLLLucroPresumido.NumLf_ilc = TabelaFatoContabeis.NumLf_lf")
                        sql.AppendLine("   AND VwIdentificadorLancContabil_ApuracaoIRPJCSLLLucroPresumido.TipoProcessamento_ilc = TabelaFatoContabeis.TipoProcessamento_ilc")
                        sql.AppendLine("   AND VwIdentificadorLancContabil_ApuracaoIRPJCSLLLucroPresumido.Data_ilc = TabelaFatoContabeis.Data_lf")
                        sql.AppendLine("   AND VwIdentificadorLancContabil_ApuracaoIRPJCSLLLucroPresumido.ContaContabil_ilc = TabelaFatoContabeis.Conta_lf")
                        sql.AppendLine("WHERE TabelaFatoContabeis.TipoProcessamento_ilc = " & bytTipoProcLanc)
                        sql.AppendLine("   AND TabelaFatoContabeis.Conta_lf = '" & Replace(strContaContabil, "'", "''") & "'")
                    End If
                Else
                    ' Default path: apurações of one company dated between the start of
                    ' dtDataInicial's month and dtDataFinal.
                    sql.AppendLine("WHERE Empresa_aic = " & intEmpresaLanc)
                    sql.AppendLine("   AND DataApuracao BETWEEN " & MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dtDataInicial), False) & " AND " & MetodosGerais.FormatarDataBD(dtDataFinal, False))

                    If bytLancContabeis = 0 Then
                        sql.AppendLine("   AND NumLf_ilc IS NULL")
                    End If
                End If

                sql.AppendLine("ORDER BY Num_aic, ObraApur_ilc")
        End Select

        ConsultarFatoGeradorLancContabil2 = sql.ToString
    End Function

#End Region

#End Region

    ''' <summary>
    ''' Replaces DBNull.Value with 0 and returns any other value unchanged, including Nothing.
    ''' </summary>
    Private Function trataNulo(objeto As Object) As Object
        If objeto Is DBNull.Value Then
            trataNulo = 0
        Else
            trataNulo = objeto
        End If
    End Function

    ''' <summary>
    ''' Only suppresses finalization; the shared SQLExecutar entity, the buffers and any pending
    ''' insert tasks are left as they are.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

End Class
