' Data access for the REINF event monitor: queries that build parameterized SQL over EventoREINF
' and its lot table, writes that insert or update events and their linked invoice, transfer,
' income, payment-process and CPRB rows, and deletions that clear those links. Each query
' assembles its text in a StringBuilder with a ListDictionary of named parameters, appends the
' shared period and comma-list filters through FiltroPeriodo and FiltroLista, and hands both to a
' fresh EventoREINF or LoteEventoREINF entity to load or run. MontarEventoReinf fills a new event
' with number 0, which GravarEventoReinf takes as the sign to insert; lot and situation are
' written afterwards by separate updates keyed on the event number. The R1000 helpers read a
' stored event back from XML, compare its registration block and record an amending event. No
' state is kept between calls apart from the dispose flag.
Imports System.Collections.Specialized
Imports System.Globalization
Imports System.Text
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base

Namespace EFDREINF.Gerenciadoras

    ''' <summary>
    ''' Reads and records the REINF events of the monitor (table EventoREINF) and the rows linked to
    ''' them: invoices, transfers, external incomes, payment processes, CPRB calculation, occurrences
    ''' and lots. Situation and action arguments of -1 mean any; a list of situations is given as
    ''' text separated by commas ("0, 2"). Period bounds are the MM/dd/yyyy text of DadosBaseEvento.
    ''' </summary>
    Public Class GerMonitorEventosReinf
        Implements IDisposable

        ''' <summary>
        ''' Set by the first Dispose call and read only by Dispose(Boolean); the class holds nothing
        ''' else to release.
        ''' </summary>
        Private disposedValue As Boolean

#Region "Consultas"

        ''' <summary>
        ''' Events of the company with the code and one of the situations whose start falls in the
        ''' period, oldest first. situacaoLote, when given, keeps only events of lots with that
        ''' processing status; acaoEvento (-1: any) filters the action.
        ''' </summary>
        Public Function ConsultaEventoPorPeriodoStatus(empresa As Integer, situacoes As String, codEvento As String, dataInicio As String, dataFim As String,
                                                       Optional situacaoLote As Object = Nothing, Optional acaoEvento As Integer = -1) As UAUADODB.Recordset
            ' The SQL is built line by line and its named parameters are collected in a
            ' ListDictionary; adding the same key twice makes ListDictionary.Add throw
            ' ArgumentException, so each filter helper may run only once per query.
            Dim sql As New StringBuilder
            Dim parametros As New ListDictionary

            sql.AppendLine("SELECT EventoREINF.* FROM EventoREINF ")
            ' The lot table is joined only when a lot status is asked for, because the later
            ' filter reads its column; being an inner join, it also drops events that have no lot.
            If situacaoLote IsNot Nothing Then
                sql.AppendLine("INNER JOIN LoteEventoREINF ON LoteEventoREINF.NumLote_loevtr = EventoREINF.NumLote_evtr ")
            End If
            sql.AppendLine("WHERE EventoREINF.Empresa_evtr = @Empresa AND EventoREINF.CodEvento_evtr = @CodEvento ")
            parametros.Add("@Empresa", empresa)
            parametros.Add("@CodEvento", codEvento)
            ' Period and situation filters are appended after the fixed WHERE clause, so their
            ' leading AND always follows a condition. With situacoes "0, 2" FiltroLista adds
            ' @Situacao0 = 0 and @Situacao1 = 2 and the clause IN (@Situacao0, @Situacao1).
            FiltroPeriodo(sql, parametros, dataInicio, dataFim)
            FiltroLista(sql, parametros, "EventoREINF.Situacao_evtr", situacoes, "@Situacao")
            If situacaoLote IsNot Nothing Then
                sql.AppendLine("AND LoteEventoREINF.StatusProcessamento_loevtr = @SituacaoLote ")
                ' CInt accepts a numeric or numeric-text value here; a value it cannot convert
                ' throws InvalidCastException before the query runs.
                parametros.Add("@SituacaoLote", CInt(situacaoLote))
            End If
            If acaoEvento <> -1 Then
                sql.AppendLine("AND EventoREINF.AcaoEvento_evtr = @Acao ")
                parametros.Add("@Acao", acaoEvento)
            End If
            ' Oldest registration first; the event number breaks ties between events registered at
            ' the same moment.
            sql.AppendLine("ORDER BY EventoREINF.DataCadastro_evtr, EventoREINF.NumEvento_evtr")

            ' A new entity instance per call runs the query, so nothing is shared between queries.
            Return New EventoREINF().LoadSqlRecordset(sql.ToString(), parametros)
        End Function

        ''' <summary>
        ''' As ConsultaEventoPorPeriodoStatus, for the events that alter the event numEventoAlterado.
        ''' </summary>
        Public Function ConsultaEventoPorPeriodoStatusEvAlterado(empresa As Integer, situacoes As String, codEvento As String, dataInicio As String, dataFim As String,
                                                                 numEventoAlterado As Long) As UAUADODB.Recordset
            Dim sql As New StringBuilder
            Dim parametros As New ListDictionary

            sql.AppendLine("SELECT EventoREINF.* FROM EventoREINF ")
            sql.AppendLine("WHERE EventoREINF.Empresa_evtr = @Empresa AND EventoREINF.CodEvento_evtr = @CodEvento ")
            ' Only events linked to numEventoAlterado pass; unlike ConsultaEventoPorPeriodoStatus
            ' there is no lot or action filter.
            sql.AppendLine("AND EventoREINF.NumEventoAlterado_evtr = @NumEventoAlterado ")
            parametros.Add("@Empresa", empresa)
            parametros.Add("@CodEvento", codEvento)
            parametros.Add("@NumEventoAlterado", numEventoAlterado)
            FiltroPeriodo(sql, parametros, dataInicio, dataFim)
            FiltroLista(sql, parametros, "EventoREINF.Situacao_evtr", situacoes, "@Situacao")
            sql.AppendLine("ORDER BY EventoREINF.DataCadastro_evtr, EventoREINF.NumEvento_evtr")

            Return New EventoREINF().LoadSqlRecordset(sql.ToString(), parametros)
        End Function

        ''' <summary>
        ''' The last registered event of the company with the code and situation in the period (at
        ''' most one row).
        ''' </summary>
        Public Function ConsultaUltimoEventoPorPeriodoStatus(empresa As Integer, situacao As Integer, codEvento As String, dataInicio As String, dataFim As String) As UAUADODB.Recordset
            Dim sql As New StringBuilder
            Dim parametros As New ListDictionary

            ' TOP 1 together with the descending order below keeps only the most recent
            ' registration.
            sql.AppendLine("SELECT TOP 1 EventoREINF.* FROM EventoREINF ")
            sql.AppendLine("WHERE EventoREINF.Empresa_evtr = @Empresa AND EventoREINF.CodEvento_evtr = @CodEvento ")
            ' A single situation compared directly: -1 is not read as any here but matched as a
            ' value.
            sql.AppendLine("AND EventoREINF.Situacao_evtr = @Situacao ")
            parametros.Add("@Empresa", empresa)
            parametros.Add("@CodEvento", codEvento)
            parametros.Add("@Situacao", situacao)
            FiltroPeriodo(sql, parametros, dataInicio, dataFim)
            sql.AppendLine("ORDER BY EventoREINF.DataCadastro_evtr DESC, EventoREINF.NumEvento_evtr DESC")

            Return New EventoREINF().LoadSqlRecordset(sql.ToString(), parametros)
        End Function

        ''' <summary>
        ''' Every event of the company in the period with one of the situations, whatever its code.
        ''' </summary>
        Public Function ConsultaTodosEventosPorPeriodoStatus(empresa As Integer, situacoes As String, dataInicio As String, dataFim As String) As UAUADODB.Recordset
            Dim sql As New StringBuilder
            Dim parametros As New ListDictionary

            sql.AppendLine("SELECT EventoREINF.* FROM EventoREINF ")
            sql.AppendLine("WHERE EventoREINF.Empresa_evtr = @Empresa ")
            parametros.Add("@Empresa", empresa)
            FiltroPeriodo(sql, parametros, dataInicio, dataFim)
            FiltroLista(sql, parametros, "EventoREINF.Situacao_evtr", situacoes, "@Situacao")
            ' Ordered by event number only, not by registration date.
            sql.AppendLine("ORDER BY EventoREINF.NumEvento_evtr")

            Return New EventoREINF().LoadSqlRecordset(sql.ToString(), parametros)
        End Function

        ''' <summary>
        ''' Periodic events of the R-2000 series (closing and reopening left out) of the company in
        ''' the period that are not sent yet or pending.
        ''' </summary>
        Public Function ConsultarPendentesEventosSerie2000(empresa As Integer, dataInicio As String, dataFim As String) As UAUADODB.Recordset
            ' The pattern "R20%" takes every code starting with R20; the two codes in the array
            ' are then excluded one by one.
            Return ConsultarPendentesSerie(empresa, dataInicio, dataFim, "R20%", New String() {EnEventoREINF.R2098.ToString(), EnEventoREINF.R2099.ToString()})
        End Function

        ''' <summary>
        ''' Periodic events of the R-4000 series (closing left out) of the company in the period that
        ''' are not sent yet or pending.
        ''' </summary>
        Public Function ConsultarPendentesEventosSerie4000(empresa As Integer, dataInicio As String, dataFim As String) As UAUADODB.Recordset
            Return ConsultarPendentesSerie(empresa, dataInicio, dataFim, "R40%", New String() {EnEventoREINF.R4099.ToString()})
        End Function

        Private Function ConsultarPendentesSerie(empresa As Integer, dataInicio As String, dataFim As String, serie As String, fechamento As String()) As UAUADODB.Recordset
            Dim sql As New StringBuilder
            Dim parametros As New ListDictionary

            sql.AppendLine("SELECT EventoREINF.* FROM EventoREINF ")
            sql.AppendLine("WHERE EventoREINF.Empresa_evtr = @Empresa AND EventoREINF.CodEvento_evtr LIKE @Serie ")
            parametros.Add("@Empresa", empresa)
            parametros.Add("@Serie", serie)
            FiltroPeriodo(sql, parametros, dataInicio, dataFim)
            ' The two situations are joined into the comma text FiltroLista expects, by their
            ' numeric values.
            FiltroLista(sql, parametros, "EventoREINF.Situacao_evtr", CInt(EnSituacaoEvento.NaoEnviado) & "," & CInt(EnSituacaoEvento.Pendente), "@Situacao")
            For i As Integer = 0 To fechamento.Length - 1
                sql.AppendLine(String.Format("AND EventoREINF.CodEvento_evtr <> @Fechamento{0} ", i))
                parametros.Add("@Fechamento" & i, fechamento(i))
            Next
            sql.AppendLine("ORDER BY EventoREINF.NumEvento_evtr")

            Return New EventoREINF().LoadSqlRecordset(sql.ToString(), parametros)
        End Function

        ''' <summary>
        ''' Events of the company with the code of dadosEvento that started before its reference month.
        ''' </summary>
        Public Function ConsultarEventoAnterior(dadosEvento As DadosBaseEvento) As UAUADODB.Recordset
            Dim sql As New StringBuilder
            Dim parametros As New ListDictionary

            sql.AppendLine("SELECT EventoREINF.* FROM EventoREINF ")
            sql.AppendLine("WHERE EventoREINF.Empresa_evtr = @Empresa AND EventoREINF.CodEvento_evtr = @CodEvento ")
            ' Strictly before the first day of the reference month: an event starting on that day
            ' is left out. Rows come with the oldest start first.
            sql.AppendLine("AND EventoREINF.DataInicio_evtr < @DataInicio ")
            sql.AppendLine("ORDER BY EventoREINF.DataInicio_evtr")
            parametros.Add("@Empresa", dadosEvento.CodigoEmpresa)
            parametros.Add("@CodEvento", dadosEvento.CodigoEvento)
            ' DataInicioMes must be MM/dd/yyyy text, since LerData throws FormatException
            ' otherwise.
            parametros.Add("@DataInicio", LerData(dadosEvento.DataInicioMes))

            Return New EventoREINF().LoadSqlRecordset(sql.ToString(), parametros)
        End Function

        ''' <summary>
        ''' Events of the company with the code whose validity (start to end, an open end being
        ''' valid) holds the reference date.
        ''' </summary>
        Public Function ConsultaEventoCadastradoDataIniFim(codEvento As String, empresa As Integer, dataReferencia As Date) As UAUADODB.Recordset
            Dim sql As New StringBuilder
            Dim parametros As New ListDictionary

            sql.AppendLine("SELECT EventoREINF.* FROM EventoREINF ")
            sql.AppendLine("WHERE EventoREINF.Empresa_evtr = @Empresa AND EventoREINF.CodEvento_evtr = @CodEvento ")
            ' Start on or before the reference date, and an end that is missing or on or after it;
            ' both bounds are inclusive. The date arrives as a Date, so no parsing is needed, and
            ' the one @DataReferencia entry serves both comparisons.
            sql.AppendLine("AND EventoREINF.DataInicio_evtr <= @DataReferencia ")
            sql.AppendLine("AND (EventoREINF.DataTermino_evtr IS NULL OR EventoREINF.DataTermino_evtr >= @DataReferencia) ")
            parametros.Add("@Empresa", empresa)
            parametros.Add("@CodEvento", codEvento)
            parametros.Add("@DataReferencia", dataReferencia)

            Return New EventoREINF().LoadSqlRecordset(sql.ToString(), parametros)
        End Function

        ''' <summary>
        ''' Lots that hold events of the company in the period, of one of the groups, sent and not
        ''' answered yet; one row per lot.
        ''' </summary>
        Public Function ConsultarLoteEventoProcessamento(empresa As Integer, grupos As String, dataInicio As String, dataFim As String) As UAUADODB.Recordset
            Dim sql As New StringBuilder
            Dim parametros As New ListDictionary

            sql.AppendLine("SELECT LoteEventoREINF.* FROM LoteEventoREINF ")
            ' The IN subquery yields each lot once however many of its events match; events with
            ' no lot carry NULL, which IN never matches.
            sql.AppendLine("WHERE LoteEventoREINF.NumLote_loevtr IN (SELECT EventoREINF.NumLote_evtr FROM EventoREINF ")
            sql.AppendLine("WHERE EventoREINF.Empresa_evtr = @Empresa AND EventoREINF.Situacao_evtr = @Situacao ")
            parametros.Add("@Empresa", empresa)
            parametros.Add("@Situacao", CInt(EnSituacaoEvento.Enviado))
            ' These filters append into the subquery, which is why its closing parenthesis is
            ' added only after them.
            FiltroPeriodo(sql, parametros, dataInicio, dataFim)
            FiltroLista(sql, parametros, "EventoREINF.GrupoEvento_evtr", grupos, "@Grupo")
            sql.AppendLine(") ORDER BY LoteEventoREINF.NumLote_loevtr")

            Return New LoteEventoREINF().LoadSqlRecordset(sql.ToString(), parametros)
        End Function

        ''' <summary>
        ''' True when every lot holding events of the company in the period has processing status
        ''' 2 (processed).
        ''' </summary>
        Public Function VerificaLotesProcessadosPorPeriodo(empresa As Integer, dataInicio As String, dataFim As String) As Boolean
            Dim sql As New StringBuilder
            Dim parametros As New ListDictionary

            sql.AppendLine("SELECT LoteEventoREINF.NumLote_loevtr FROM LoteEventoREINF ")
            ' Looks for lots that are not processed; an empty result means every lot passed.
            sql.AppendLine("WHERE LoteEventoREINF.StatusProcessamento_loevtr <> @Processado ")
            sql.AppendLine("AND LoteEventoREINF.NumLote_loevtr IN (SELECT EventoREINF.NumLote_evtr FROM EventoREINF ")
            sql.AppendLine("WHERE EventoREINF.Empresa_evtr = @Empresa ")
            parametros.Add("@Processado", CInt(EnSituacaoLote.Processado))
            parametros.Add("@Empresa", empresa)
            FiltroPeriodo(sql, parametros, dataInicio, dataFim)
            sql.AppendLine(")")

            ' EOF on the first read means no unprocessed lot was found, giving True; a company
            ' with no lots in the period also gives True.
            Return New LoteEventoREINF().LoadSqlRecordset(sql.ToString(), parametros).EOF
        End Function

        ''' <summary>
        ''' The last registered event of the company and code of dadosEvento in its period, with the
        ''' situation and action given (-1: any).
        ''' </summary>
        Public Function ConsultaUltimoEventoCadastrado(dadosEvento As DadosBaseEvento, situacao As Integer, Optional acaoEvento As Integer = -1) As EventoREINF
            Dim evento As New EventoREINF
            Dim sql As New StringBuilder
            Dim parametros As New ListDictionary

            sql.AppendLine("SELECT TOP 1 EventoREINF.* FROM EventoREINF ")
            sql.AppendLine("WHERE EventoREINF.Empresa_evtr = @Empresa AND EventoREINF.CodEvento_evtr = @CodEvento ")
            parametros.Add("@Empresa", dadosEvento.CodigoEmpresa)
            parametros.Add("@CodEvento", dadosEvento.CodigoEvento)
            ' The period is the reference month of dadosEvento, so its month bounds must be
            ' MM/dd/yyyy text.
            FiltroPeriodo(sql, parametros, dadosEvento.DataInicioMes, dadosEvento.DataFimMes)
            ' -1 drops the condition entirely; any other value is matched exactly.
            If situacao <> -1 Then
                sql.AppendLine("AND EventoREINF.Situacao_evtr = @Situacao ")
                parametros.Add("@Situacao", situacao)
            End If
            If acaoEvento <> -1 Then
                sql.AppendLine("AND EventoREINF.AcaoEvento_evtr = @Acao ")
                parametros.Add("@Acao", acaoEvento)
            End If
            sql.AppendLine("ORDER BY EventoREINF.DataCadastro_evtr DESC, EventoREINF.NumEvento_evtr DESC")

            ' Loaded into an EventoREINF instance instead of a Recordset; with TOP 1 it holds at
            ' most one row.
            evento.LoadFromSql(sql.ToString(), parametros)
            Return evento
        End Function

        ''' <summary>
        ''' The events of the company and code of dadosEvento with one of the situations (Nothing:
        ''' any), the last registered first.
        ''' </summary>
        Public Function ConsultaEventoCadastrado(dadosEvento As DadosBaseEvento, situacoes As String) As EventoREINF
            Dim evento As New EventoREINF
            Dim sql As New StringBuilder
            Dim parametros As New ListDictionary

            sql.AppendLine("SELECT EventoREINF.* FROM EventoREINF ")
            sql.AppendLine("WHERE EventoREINF.Empresa_evtr = @Empresa AND EventoREINF.CodEvento_evtr = @CodEvento ")
            parametros.Add("@Empresa", dadosEvento.CodigoEmpresa)
            parametros.Add("@CodEvento", dadosEvento.CodigoEvento)
            ' No period filter here, so every period counts; situacoes Nothing, blank or "-1" adds
            ' no condition.
            FiltroLista(sql, parametros, "EventoREINF.Situacao_evtr", situacoes, "@Situacao")
            sql.AppendLine("ORDER BY EventoREINF.DataCadastro_evtr DESC, EventoREINF.NumEvento_evtr DESC")

            evento.LoadFromSql(sql.ToString(), parametros)
            Return evento
        End Function

        ''' <summary>
        ''' The exclusion event (R9000) registered for the event numEventoAlterado.
        ''' </summary>
        Public Function ConsultarEventoExclusaoPorNumero(numEventoAlterado As Long) As EventoREINF
            Dim evento As New EventoREINF
            Dim parametros As New ListDictionary

            parametros.Add("@CodEvento", EnEventoREINF.R9000.ToString())
            parametros.Add("@NumEventoAlterado", numEventoAlterado)
            ' No company filter: the altered event number alone identifies the rows. Several R9000
            ' rows for the same number come newest first.
            evento.LoadFromSql("SELECT EventoREINF.* FROM EventoREINF WHERE EventoREINF.CodEvento_evtr = @CodEvento " &
                               "AND EventoREINF.NumEventoAlterado_evtr = @NumEventoAlterado ORDER BY EventoREINF.NumEvento_evtr DESC", parametros)
            Return evento
        End Function

        Public Function ConsultarEventoPorNumeroEvento(numEvento As Long) As EventoREINF
            Dim evento As New EventoREINF
            ' Loads the event whose key is numEvento.
            evento.LoadByPrimaryKey(numEvento)
            Return evento
        End Function

#End Region

#Region "Gravação"

        ''' <summary>
        ''' A new event, not yet sent, from the data of dadosEvento: company, code, group, action,
        ''' environment, layout, reference month and user.
        ''' </summary>
        Public Function MontarEventoReinf(dadosEvento As DadosBaseEvento) As EventoREINFInfo
            Dim evento As New EventoREINFInfo

            ' Number 0 marks the event as new, so GravarEventoReinf inserts it instead of
            ' updating.
            evento.NumEvento_evtr = 0
            ' CShort and CByte throw OverflowException when a value does not fit, a company code
            ' above 32767 for example, before anything is written.
            evento.Empresa_evtr = CShort(dadosEvento.CodigoEmpresa)
            evento.EmpresaEscr_evtr = CShort(dadosEvento.CodigoEmpresa)
            evento.CodEvento_evtr = dadosEvento.CodigoEvento
            evento.Situacao_evtr = CByte(EnSituacaoEvento.NaoEnviado)
            evento.GrupoEvento_evtr = dadosEvento.GrupoEvento
            evento.TipoEnvio_evtr = CByte(dadosEvento.TipoEnvio)
            evento.TipoAmbiente_evtr = CByte(dadosEvento.TipoAmbiente)
            evento.ProcEmissao_evtr = 1
            evento.VerProcEmissao_evtr = dadosEvento.VersaoUAU
            evento.AcaoEvento_evtr = CByte(dadosEvento.AcaoEvento)
            evento.IdRegistro_evtr = dadosEvento.IdEvento
            ' The XML starts empty; it is filled later, as GerarEventoAlteracaoR1000 does before
            ' saving.
            evento.XMLEvento_evtr = ""
            evento.VersaoLayout_evtr = dadosEvento.VersaoLayout
            ' Start and end come from the month bounds of dadosEvento, parsed as MM/dd/yyyy.
            evento.DataInicio_evtr = LerData(dadosEvento.DataInicioMes)
            evento.DataTermino_evtr = LerData(dadosEvento.DataFimMes)
            ' Provisional: GravarEventoReinf sets the registration time again at insert.
            evento.DataCadastro_evtr = Date.Now
            evento.UsrCad_evtr = dadosEvento.Usuario
            evento.NumEventoAlterado_evtr = dadosEvento.NumeroEventoAlterado
            evento.IdentificadorSCP_evtr = dadosEvento.IdentificadorSCP

            Return evento
        End Function

        ''' <summary>
        ''' Inserts the event when it has no number yet (the number given by the database is put in
        ''' it), otherwise updates it.
        ''' </summary>
        Public Sub GravarEventoReinf(evento As EventoREINFInfo, usuario As String)
            Dim tabela As New EventoREINF

            ' usuario only fills an empty registration user; a user already on the event is kept.
            If String.IsNullOrEmpty(evento.UsrCad_evtr) Then
                evento.UsrCad_evtr = usuario
            End If

            ' On insert the registration time is reset to the moment of insertion; an update keeps
            ' the stored one.
            If evento.NumEvento_evtr = 0 Then
                evento.DataCadastro_evtr = Date.Now
                tabela.Insert(evento)
            Else
                tabela.Alter(evento)
            End If
        End Sub

        ''' <summary>
        ''' Records the situation of the event and the receipt number, when one is given.
        ''' </summary>
        Public Sub GravarSituacaoEventoReinf(numEvento As Long, situacao As Integer, recibo As String)
            Dim parametros As New ListDictionary
            Dim sql As New StringBuilder

            ' The return time is always stamped with the current moment, whether or not a receipt
            ' comes back.
            sql.AppendLine("UPDATE EventoREINF SET Situacao_evtr = @Situacao, DataRetorno_evtr = @DataRetorno ")
            parametros.Add("@Situacao", situacao)
            parametros.Add("@DataRetorno", Date.Now)
            ' With no receipt the column is left out of the SET list, so a receipt recorded
            ' earlier stays.
            If Not String.IsNullOrEmpty(recibo) Then
                sql.AppendLine(", ReciboEntrega_evtr = @Recibo ")
                parametros.Add("@Recibo", recibo)
            End If
            ' WHERE is appended last, after the optional SET item.
            sql.AppendLine("WHERE NumEvento_evtr = @NumEvento")
            parametros.Add("@NumEvento", numEvento)

            Executar(sql.ToString(), parametros)
        End Sub

        Public Sub GravarNumLoteEventoReinf(numEvento As Long, numLote As Long)
            Dim parametros As New ListDictionary
            parametros.Add("@NumLote", numLote)
            parametros.Add("@NumEvento", numEvento)
            Executar("UPDATE EventoREINF SET NumLote_evtr = @NumLote WHERE NumEvento_evtr = @NumEvento", parametros)
        End Sub

        ''' <summary>
        ''' Links the incoming invoices of the event (codEvento is the event they were read for).
        ''' </summary>
        Public Sub GravarNotasFiscaisEntradaReinf(notas As List(Of NotasFiscaisReinf), codEvento As String, numEvento As Long)
            If notas Is Nothing Then Return
            ' One INSERT per invoice; an empty list writes nothing.
            For Each nota As NotasFiscaisReinf In notas
                ' A fresh dictionary per invoice, since reusing one would make Add throw on the
                ' repeated keys.
                Dim parametros As New ListDictionary
                parametros.Add("@NumEvento", numEvento)
                parametros.Add("@EmpresaNF", nota.EmpresaNotaFiscal)
                parametros.Add("@NumNF", nota.NumeroNotaFiscal)
                ' A date left at Date.MinValue is stored as NULL; CObj makes both branches of If
                ' an Object.
                parametros.Add("@DataPagamento", If(nota.dataEvento = Date.MinValue, CObj(DBNull.Value), nota.dataEvento))
                parametros.Add("@ValTotalBruto", nota.valTotalBruto)
                parametros.Add("@ValBaseCalculoIR", nota.valBaseCalculoIR)
                parametros.Add("@ValIR", nota.valIR)
                parametros.Add("@ValBaseCalculoPIS", nota.valBaseCalculoPIS)
                parametros.Add("@ValPIS", nota.valPIS)
                parametros.Add("@ValBaseCalculoCOFINS", nota.valBaseCalculoCOFINS)
                parametros.Add("@ValCOFINS", nota.valCOFINS)
                parametros.Add("@ValBaseCalculoCSLL", nota.valBaseCalculoCSLL)
                parametros.Add("@ValCSLL", nota.valCSLL)
                parametros.Add("@ValBaseCalculoAgreg", nota.valBaseCalculoAgreg)
                parametros.Add("@ValAgreg", nota.valAgreg)
                parametros.Add("@ValBaseCalculoINSS", nota.valBaseCalculoINSS)
                parametros.Add("@ValINSS", nota.valINSS)
                ' Values follow the column list in the same order, tax by tax: base first, then
                ' amount.
                Executar("INSERT INTO EventoREINFNotaFiscalEntrada (NumEvento_evtrnf, EmpresaNF_evtrnf, NumNF_evtrnf, DataPagamento_evtrnf, ValTotalBruto_evtrnf, " &
                         "ValBaseCalculoIR_evtrnf, ValIR_evtrnf, ValBaseCalculoPIS_evtrnf, ValPIS_evtrnf, ValBaseCalculoCOFINS_evtrnf, ValCOFINS_evtrnf, " &
                         "ValBaseCalculoCSLL_evtrnf, ValCSLL_evtrnf, ValBaseCalculoAgreg_evtrnf, ValAgreg_evtrnf, ValBaseCalculoINSS_evtrnf, ValINSS_evtrnf) " &
                         "VALUES (@NumEvento, @EmpresaNF, @NumNF, @DataPagamento, @ValTotalBruto, @ValBaseCalculoIR, @ValIR, @ValBaseCalculoPIS, @ValPIS, " &
                         "@ValBaseCalculoCOFINS, @ValCOFINS, @ValBaseCalculoCSLL, @ValCSLL, @ValBaseCalculoAgreg, @ValAgreg, @ValBaseCalculoINSS, @ValINSS)", parametros)
            Next
        End Sub

        ''' <summary>
        ''' Links the outgoing invoices of the event (codEvento is the event they were read for).
        ''' </summary>
        Public Sub GravarNotasFiscaisSaidaReinf(notas As List(Of NotasFiscaisReinf), codEvento As String, numEvento As Long)
            If notas Is Nothing Then Return
            ' Outgoing invoices keep only the gross value and the INSS base and amount.
            For Each nota As NotasFiscaisReinf In notas
                Dim parametros As New ListDictionary
                parametros.Add("@NumEvento", numEvento)
                parametros.Add("@EmpresaNF", nota.EmpresaNotaFiscal)
                parametros.Add("@NumNF", nota.NumeroNotaFiscal)
                parametros.Add("@ValTotalBruto", nota.valTotalBruto)
                parametros.Add("@ValBaseCalculoINSS", nota.valBaseCalculoINSS)
                parametros.Add("@ValINSS", nota.valINSS)
                Executar("INSERT INTO EventoREINFNotaFiscalSaida (NumEvento_evtrnf, EmpresaNF_evtrnf, NumNF_evtrnf, ValTotalBruto_evtrnf, ValBaseCalculoINSS_evtrnf, ValINSS_evtrnf) " &
                         "VALUES (@NumEvento, @EmpresaNF, @NumNF, @ValTotalBruto, @ValBaseCalculoINSS, @ValINSS)", parametros)
            Next
        End Sub

        ''' <summary>
        ''' Links the bank transfers of the event (codEvento is the event they were read for).
        ''' </summary>
        Public Sub GravarTransferenciasBancariasReinf(transferencias As List(Of TransfBcoReinf), codEvento As String, numEvento As Long)
            If transferencias Is Nothing Then Return
            For Each transf As TransfBcoReinf In transferencias
                Dim parametros As New ListDictionary
                parametros.Add("@NumEvento", numEvento)
                parametros.Add("@EmpresaTb", transf.EmpresaTransf)
                parametros.Add("@NumDocTb", transf.NumDocTransf)
                ' Unlike the incoming invoices, the date goes as it is, with no Date.MinValue to
                ' NULL mapping.
                parametros.Add("@DataTb", transf.DataTransf)
                parametros.Add("@BcoDebTb", transf.BancoDebitoTransf)
                parametros.Add("@ContaDebTb", transf.ContaDebitoTransf)
                Executar("INSERT INTO EventoREINFTransfBco (NumEvento_evtrtb, EmpresaTb_evtrtb, NumDocTb_evtrtb, DataTb_evtrtb, BcoDebTb_evtrtb, ContaDebTb_evtrtb) " &
                         "VALUES (@NumEvento, @EmpresaTb, @NumDocTb, @DataTb, @BcoDebTb, @ContaDebTb)", parametros)
            Next
        End Sub

        Public Sub GravarRendimentosExternosReinf(rendimentos As List(Of RendExtReinf), numEvento As Long)
            If rendimentos Is Nothing Then Return
            For Each rend As RendExtReinf In rendimentos
                Dim parametros As New ListDictionary
                parametros.Add("@NumEvento", numEvento)
                parametros.Add("@NumRend", rend.NumeroRendimento)
                ' Only the income number is linked; nothing else of the income is copied.
                Executar("INSERT INTO EventoREINFRendimentosExternos (NumEvento_evtre, NumRend_evtre) VALUES (@NumEvento, @NumRend)", parametros)
            Next
        End Sub

        Public Sub GravarEventoREINFProcessoPagamento(processoPagamento As EventoREINFProcessoPagamentoInfo)
            Dim tabela As New EventoREINFProcessoPagamento
            ' The event number travels inside the info object, unlike the other link writers,
            ' which take it as an argument.
            tabela.Insert(processoPagamento)
        End Sub

        ''' <summary>
        ''' Links a CPRB calculation detail and its amounts to the event.
        ''' </summary>
        Public Sub GravarEventoTabApuracao(numEvento As Long, numApCprbD As Integer, valTotalBruto As Double, valAdicoes As Double,
                                           valExclusoes As Double, valBaseCalculo As Double, valCPRB As Double)
            Dim parametros As New ListDictionary
            parametros.Add("@NumApCprbD", numApCprbD)
            parametros.Add("@NumEvento", numEvento)
            parametros.Add("@ValTotalBruto", valTotalBruto)
            parametros.Add("@ValAdicoes", valAdicoes)
            parametros.Add("@ValExclusoes", valExclusoes)
            parametros.Add("@ValBaseCalculo", valBaseCalculo)
            parametros.Add("@ValCPRB", valCPRB)
            ' The CPRB amounts are stored as given; nothing is recomputed here.
            Executar("INSERT INTO EventoREINFApuracaoCPRBDetalhe (NumApCprbD_evapd, NumEvento_evapd, ValTotalBruto_evapd, ValAdicoesCPRB_evapd, " &
                     "ValExclusoesCPRB_evapd, ValBaseCalculoCPRB_evapd, ValCPRB_evapd) " &
                     "VALUES (@NumApCprbD, @NumEvento, @ValTotalBruto, @ValAdicoes, @ValExclusoes, @ValBaseCalculo, @ValCPRB)", parametros)
        End Sub

#End Region

#Region "Exclusão"

        Public Sub ExcluirEventoREINF(numEvento As Long)
            ' Deletes only the event row; linked rows are removed by their own methods, as
            ' ExcluirBaseReinf does first.
            ExcluirPorEvento("EventoREINF", "NumEvento_evtr", numEvento)
        End Sub

        Public Sub ExcluirOcorrenciaEventoREINF(numEvento As Long)
            ExcluirPorEvento("OcorrenciaEventoREINF", "NumEvento_oevtr", numEvento)
        End Sub

        Public Sub ExcluirEventoREINFNotaFiscalEntrada(numEvento As Long)
            ExcluirPorEvento("EventoREINFNotaFiscalEntrada", "NumEvento_evtrnf", numEvento)
        End Sub

        Public Sub ExcluirEventoREINFNotaFiscalSaida(numEvento As Long)
            ExcluirPorEvento("EventoREINFNotaFiscalSaida", "NumEvento_evtrnf", numEvento)
        End Sub

        Public Sub RemoverEventoApuracao(numEvento As Long)
            ExcluirPorEvento("EventoREINFApuracaoCPRBDetalhe", "NumEvento_evapd", numEvento)
        End Sub

        Public Sub ExcluirEventoREINFProcessoPagamento(numEvento As Long)
            ExcluirPorEvento("EventoREINFProcessoPagamento", "NumEvento_evtrp", numEvento)
        End Sub

        Public Sub ExcluirEventoREINFTransfBco(numEvento As Long)
            ExcluirPorEvento("EventoREINFTransfBco", "NumEvento_evtrtb", numEvento)
        End Sub

        Public Sub ExcluirEventoREINFRendimentosExternos(numEvento As Long)
            ExcluirPorEvento("EventoREINFRendimentosExternos", "NumEvento_evtre", numEvento)
        End Sub

        ''' <summary>
        ''' Removes the link of the events that alter the event numEvento.
        ''' </summary>
        Public Sub ExcuirEventoREINFAlteracao(numEvento As Long)
            Dim parametros As New ListDictionary
            parametros.Add("@NumEvento", numEvento)
            ' Events that pointed to numEvento are kept but lose that reference, so none names a
            ' deleted event.
            Executar("UPDATE EventoREINF SET NumEventoAlterado_evtr = NULL WHERE NumEventoAlterado_evtr = @NumEvento", parametros)
        End Sub

        ''' <summary>
        ''' Removes the lot: its events leave it, and its occurrences and the lot itself are deleted.
        ''' </summary>
        Public Sub ExcluirLoteReinf(numLote As Long)
            Dim parametros As New ListDictionary
            parametros.Add("@NumLote", numLote)
            ' Events are detached before their lot row is deleted, so none is left pointing at a
            ' removed lot number.
            Executar("UPDATE EventoREINF SET NumLote_evtr = NULL WHERE NumLote_evtr = @NumLote", parametros)
            ' ExcluirPorEvento serves lot tables too, since it needs only a table, a column and a
            ' number.
            ExcluirPorEvento("OcorrenciaLoteEventoREINF", "NumLote_oloevtr", numLote)
            ExcluirPorEvento("LoteEventoREINF", "NumLote_loevtr", numLote)
        End Sub

        ''' <summary>
        ''' Deletes the company's events, with their linked rows; apenasProducaoRestrita keeps the
        ''' events of the production environment.
        ''' </summary>
        Public Sub ExcluirBaseReinf(empresa As Integer, apenasProducaoRestrita As Boolean)
            Dim parametros As New ListDictionary
            Dim sql As String = "SELECT NumEvento_evtr FROM EventoREINF WHERE Empresa_evtr = @Empresa"

            parametros.Add("@Empresa", empresa)
            ' When false, every event of the company is deleted whatever its environment; when
            ' true, only those of ProducaoRestrita.
            If apenasProducaoRestrita Then
                sql &= " AND TipoAmbiente_evtr = @TipoAmbiente"
                parametros.Add("@TipoAmbiente", CInt(EnTipoAmbiente.ProducaoRestrita))
            End If

            ' All numbers are read into a list before any deletion, so the recordset is not walked
            ' while its rows are being deleted.
            Dim rs As UAUADODB.Recordset = New EventoREINF().LoadSqlRecordset(sql, parametros)
            Dim eventos As New List(Of Long)
            Do While Not rs.EOF
                eventos.Add(CLng(rs.Fields("NumEvento_evtr").Value))
                rs.MoveNext()
            Loop

            For Each numEvento As Long In eventos
                ' Linked rows go first and the event row last, so no child row outlives its event;
                ' references from altering events are cleared just before the event itself.
                ExcluirOcorrenciaEventoREINF(numEvento)
                ExcluirEventoREINFNotaFiscalEntrada(numEvento)
                ExcluirEventoREINFNotaFiscalSaida(numEvento)
                RemoverEventoApuracao(numEvento)
                ExcluirEventoREINFProcessoPagamento(numEvento)
                ExcluirEventoREINFTransfBco(numEvento)
                ExcluirEventoREINFRendimentosExternos(numEvento)
                ExcuirEventoREINFAlteracao(numEvento)
                ExcluirEventoREINF(numEvento)
            Next
        End Sub

#End Region

#Region "Auxiliares"

#Region "Identificação e R1000"

        ''' <summary>
        ''' Id of an event: "ID", the company's registration type, its number (a CNPJ cut to its
        ''' eight-digit root) padded to 14 digits, the moment as yyyyMMddHHmmss and a five-digit
        ''' sequence; a sequence below 1 counts as 1.
        ''' </summary>
        Public Function MontaChaveAcesso(empresa As Integer, dataHora As Date, codEvento As String, sequencial As Integer) As String
            Dim emp As Object = New Empresas()
            emp.LoadByPrimaryKey(empresa)
            ' No company row, or a registration type of zero or less, falls back to CNPJ.
            Dim tipoInscricao As Integer = If(emp.RowCount > 0 AndAlso emp.TipoInsc_emp > 0, CInt(emp.TipoInsc_emp), CInt(EnTipoInscricao.CNPJ))
            ' Only the digits of the registration are kept; with no company row the number is
            ' empty and becomes 14 zeros after padding.
            Dim inscricao As String = If(emp.RowCount > 0, New String(CStr(emp.CGC_emp).Where(AddressOf Char.IsDigit).ToArray()), "")
            ' For a CNPJ only the eight-digit root is kept: 11.222.333/0001-44 gives 11222333,
            ' padded to 11222333000000. Other types keep all their digits.
            If tipoInscricao = EnTipoInscricao.CNPJ AndAlso inscricao.Length > 8 Then inscricao = inscricao.Substring(0, 8)
            ' PadRight never shortens, so a number of more than 14 digits stays longer. A sequence
            ' of 0 or less prints 00001 and 37 prints 00037; the moment is dataHora in
            ' yyyyMMddHHmmss form.
            Return "ID" & tipoInscricao & inscricao.PadRight(14, "0"c) & dataHora.ToString("yyyyMMddHHmmss") & Math.Max(sequencial, 1).ToString("00000")
        End Function

        ''' <summary>
        ''' The stored R1000 as an event: the one already read when it holds evtInfoContri,
        ''' otherwise the stored XML read again.
        ''' </summary>
        Public Function DeserializarEventoR1000(reinf As Eventos.Classes.Contribuinte.Reinf, xmlEvento As Xml.XmlDocument) As Eventos.Classes.Contribuinte.Reinf
            ' An already filled event is returned untouched and xmlEvento is not read; otherwise
            ' xmlEvento and its root element must be present.
            If reinf IsNot Nothing AndAlso reinf.evtInfoContri IsNot Nothing Then Return reinf
            ' The serializer's default namespace is taken from the stored root, so elements in
            ' that namespace bind to the class members.
            Dim serializador As New Xml.Serialization.XmlSerializer(GetType(Eventos.Classes.Contribuinte.Reinf), xmlEvento.DocumentElement.NamespaceURI)
            Using leitor As New Xml.XmlNodeReader(xmlEvento.DocumentElement)
                Return CType(serializador.Deserialize(leitor), Eventos.Classes.Contribuinte.Reinf)
            End Using
        End Function

        ''' <summary>
        ''' True when the registration data (infoCadastro) of the new event equals that of the stored
        ''' one, so there is nothing to amend. A stored event without evtInfoContri never equals.
        ''' </summary>
        Public Function CompararXmlEventos(reinfGerado As Eventos.Classes.Contribuinte.Reinf, reinfArmazenado As Eventos.Classes.Contribuinte.Reinf, dadosEvento As DadosBaseEvento, armazenadoEspecificado As Boolean) As Boolean
            ' Any missing input, or armazenadoEspecificado False, counts as different.
            If Not armazenadoEspecificado OrElse reinfGerado Is Nothing OrElse reinfArmazenado Is Nothing Then Return False
            ' Compares the serialized text of infoCadastro only; differences outside that block
            ' are ignored.
            Return XmlInfoCadastro(reinfGerado) = XmlInfoCadastro(reinfArmazenado)
        End Function

        ''' <summary>
        ''' Records an amendment R1000 for the stored event, holding its XML and its start of
        ''' validity, as a new event not yet sent.
        ''' </summary>
        Public Sub GerarEventoAlteracaoR1000(reinf As Eventos.Classes.Contribuinte.Reinf, dadosEvento As DadosBaseEvento)
            ' The action is also changed on the caller's dadosEvento, before MontarEventoReinf
            ' copies it.
            dadosEvento.AcaoEvento = EnAcaoEvento.Alteracao
            Dim evento As EventoREINFInfo = MontarEventoReinf(dadosEvento)
            ' The start of validity comes from the event's own iniValid, converted by CDate under
            ' the current culture; the end stays the month end of dadosEvento.
            evento.DataInicio_evtr = CDate(reinf.evtInfoContri.infoContri.Item.idePeriodo.iniValid)
            ' Serialized without a namespace argument, unlike the reader in
            ' DeserializarEventoR1000.
            Dim serializador As New Xml.Serialization.XmlSerializer(GetType(Eventos.Classes.Contribuinte.Reinf))
            Using escritor As New IO.StringWriter()
                serializador.Serialize(escritor, reinf)
                evento.XMLEvento_evtr = escritor.ToString()
            End Using
            ' NumEvento is 0 from MontarEventoReinf, so this inserts a new row; the user passed is
            ' the event's own, already copied from dadosEvento.
            GravarEventoReinf(evento, evento.UsrCad_evtr)
        End Sub

        Private Shared Function XmlInfoCadastro(reinf As Eventos.Classes.Contribuinte.Reinf) As String
            ' An empty string stands for no registration block; each level is checked in turn so
            ' no step dereferences Nothing.
            If reinf.evtInfoContri Is Nothing OrElse reinf.evtInfoContri.infoContri Is Nothing OrElse reinf.evtInfoContri.infoContri.Item Is Nothing Then Return String.Empty
            Dim cadastro As Object = reinf.evtInfoContri.infoContri.Item.infoCadastro
            If cadastro Is Nothing Then Return String.Empty
            ' The runtime type of the block drives the serializer, and the root is forced to
            ' infoCadastro, so both sides of CompararXmlEventos serialize under the same root
            ' name.
            Dim serializador As New Xml.Serialization.XmlSerializer(cadastro.GetType(), New Xml.Serialization.XmlRootAttribute("infoCadastro"))
            Using escritor As New IO.StringWriter()
                serializador.Serialize(escritor, cadastro)
                Return escritor.ToString()
            End Using
        End Function

#End Region

        Private Sub ExcluirPorEvento(tabela As String, coluna As String, numero As Long)
            Dim parametros As New ListDictionary
            parametros.Add("@Numero", numero)
            ' Table and column enter the text as given and only the number is a parameter; every
            ' caller here passes fixed names.
            Executar("DELETE FROM " & tabela & " WHERE " & coluna & " = @Numero", parametros)
        End Sub

        Private Sub Executar(sql As String, parametros As ListDictionary)
            ' A fresh entity runs each statement; EventoREINF is used even for statements on other
            ' tables, since only ExecuteSql is needed.
            Dim entidade As New EventoREINF
            entidade.ExecuteSql(sql, parametros)
        End Sub

        ''' <summary>
        ''' Keeps the events whose start falls in the period (bounds as MM/dd/yyyy text).
        ''' </summary>
        Private Shared Sub FiltroPeriodo(sql As StringBuilder, parametros As ListDictionary, dataInicio As String, dataFim As String)
            ' Both bounds are inclusive and test the event's start only, not its end.
            sql.AppendLine("AND EventoREINF.DataInicio_evtr >= @DataInicio AND EventoREINF.DataInicio_evtr <= @DataFim ")
            parametros.Add("@DataInicio", LerData(dataInicio))
            parametros.Add("@DataFim", LerData(dataFim))
        End Sub

        ''' <summary>
        ''' Adds "AND coluna IN (…)" for a list of numbers separated by commas; an empty list (or
        ''' -1) adds nothing.
        ''' </summary>
        Private Shared Sub FiltroLista(sql As StringBuilder, parametros As ListDictionary, coluna As String, lista As String, prefixo As String)
            ' Nothing, blank text or "-1" means no filter; "-1" inside a longer list such as
            ' "-1,2" is taken as a value.
            If String.IsNullOrWhiteSpace(lista) OrElse lista.Trim() = "-1" Then Return

            Dim nomes As New List(Of String)
            ' Blank items are skipped without using up an index: " 3,,4 " gives @Situacao0 = 3 and
            ' @Situacao1 = 4. An item that is not an integer makes CInt throw.
            For Each item As String In lista.Split(","c)
                If item.Trim() = "" Then Continue For
                Dim nome As String = prefixo & nomes.Count
                nomes.Add(nome)
                parametros.Add(nome, CInt(item.Trim()))
            Next
            ' If every item was blank, no clause is added.
            If nomes.Count > 0 Then
                sql.AppendLine("AND " & coluna & " IN (" & String.Join(", ", nomes) & ") ")
            End If
        End Sub

        Private Shared Function LerData(data As String) As Date
            ' Requires a two-digit month and day and a four-digit year; other text throws
            ' FormatException, and Nothing throws ArgumentNullException.
            Return Date.ParseExact(data, "MM/dd/yyyy", CultureInfo.InvariantCulture)
        End Function

#End Region

#Region "IDisposable Support"

        Protected Overridable Sub Dispose(disposing As Boolean)
            ' Only records that Dispose ran; disposing is not consulted because nothing is held to
            ' release.
            If Not disposedValue Then
                disposedValue = True
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Delegates to the overridable Dispose so a subclass can add its own cleanup.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

#End Region

    End Class

End Namespace
