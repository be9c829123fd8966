' Buffers SQL log entries in memory and writes them to the log table in batches, and also reads
' back recent log rows or their total count. Entries go through RegistrarLog, which holds a lock
' on the buffer. Under that lock it first flushes the buffer when it is full or a forced write is
' set, then adds the new entry. A flush builds one command text with an INSERT for each entry
' whose duration reaches TempoMinimoDuracaoSql, and binds eight numbered parameters per entry. It
' runs that text on a connection opened just for this command. The buffer, the forced-write flag
' and the duration threshold are the state these steps share.
Imports System
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB

<ComClass()>
Public Class GerLogSql
    ''' <summary>
    ''' Backing field for the buffer; the Hashtable maps a composite text key to each LogSqlInfo
    ''' waiting to be written.
    ''' </summary>
    Private listaLogSqlValue As Collections.Hashtable
    Private Property ListaLogSql As Collections.Hashtable
        Get
            ' Created on first read, so callers going through the property never get Nothing.
            If listaLogSqlValue Is Nothing Then
                listaLogSqlValue = New Collections.Hashtable
            End If
            Return listaLogSqlValue
        End Get
        Set(value As Collections.Hashtable)
            listaLogSqlValue = value
        End Set
    End Property
    ''' <summary>
    ''' When True, a flush happens as soon as one entry is buffered, instead of waiting for the
    ''' 100-entry threshold.
    ''' </summary>
    Private Property ForcaGravacaoNoBancoDeDados As Boolean
    ''' <summary>
    ''' Entries whose Duracao_LogSQL is below this are dropped at flush time; with the default 0,
    ''' entries of any non-negative duration are written.
    ''' </summary>
    Public Property TempoMinimoDuracaoSql As Integer = 0
    Private Sub AdicionarLogSql(chave As String, infologSql As LogSqlInfo)
        Try
            If ListaLogSql Is Nothing Then
                ListaLogSql = New Collections.Hashtable
            End If
            ' A key already present is ignored without error, so the later entry is lost.
            If ListaLogSql.ContainsKey(chave) = False Then
                ListaLogSql.Add(chave, infologSql)
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message & " - AdicionarLogSql - " & ex.StackTrace, ex)
        End Try
    End Sub
    Private Sub AdicionarLogSql(infoLogSql As LogSqlInfo)
        Try
            If Not infoLogSql Is Nothing Then
                Dim chave As String
                With infoLogSql
                    ' The key joins the SQL text, the entry's own timestamp and the current clock
                    ' to the millisecond. Two entries with the same SQL and DataHora_LogSQL added
                    ' within the same millisecond collide, and the second is dropped. The hh/tt
                    ' pattern is a 12-hour clock, so 01:00 AM and 01:00 PM differ only by the
                    ' AM/PM marker.
                    chave = .SQL_LogSQL & " " & .DataHora_LogSQL & " " & Now.ToString("MM/dd/yyyy hh:mm:ss.fff tt")
                End With
                AdicionarLogSql(chave, infoLogSql)
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message & " - AdicionarLogSql Preenchendo Chave - " & ex.StackTrace, ex)
        End Try
    End Sub
    Private Function PodeGravarLogSqlNoBancoDeDados() As Boolean
        Try
            Dim podeGravar As Boolean = False
            If ListaLogSql IsNot Nothing Then
                ' Forced mode flushes any non-empty buffer; otherwise at least 100 entries are
                ' needed.
                If ForcaGravacaoNoBancoDeDados = True Then
                    If ListaLogSql.Count > 0 Then
                        podeGravar = True
                    End If
                Else
                    If ListaLogSql.Count >= 100 Then
                        podeGravar = True
                    End If
                End If
            End If
            Return podeGravar
        Catch ex As Exception
            Throw New Exception(ex.Message & " - PodeGravarLogSqlNoBancoDeDados - " & ex.StackTrace, ex)
        End Try
    End Function
    ''' <summary>
    ''' Any failure is swallowed. If the flush throws, Clear and the add are skipped, so the new
    ''' entry is lost while the buffered ones stay for the next attempt.
    ''' </summary>
    Private Sub RegistrarLog(infoLogSql As LogSqlInfo)
        Try
            ' The check, flush, clear and add run as one unit under the buffer lock, so concurrent
            ' callers cannot add between the flush and the Clear.
            SyncLock ListaLogSql
                ' Checked before adding, so the threshold counts only earlier entries: after 100
                ' calls the buffer holds 100, and the 101st call writes those 100 and leaves just
                ' its own entry.
                If PodeGravarLogSqlNoBancoDeDados() Then
                    InserirLogSqlComStringSQL()
                    ' These collections run while the lock is held, so other callers wait for them
                    ' too.
                    GC.Collect()
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                    ListaLogSql.Clear()
                End If
                AdicionarLogSql(infoLogSql)
            End SyncLock
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Loads at most qtdeRegistros rows of the log table with nine chosen columns and returns the
    ''' entity holding them.
    ''' </summary>
    Public Function ConsultarLogSql(qtdeRegistros As Integer) As LogSQL
        Dim entidadeLogSql As New LogSQL()
        entidadeLogSql.Query.Top = qtdeRegistros
        DirectCast(entidadeLogSql, BusinessEntity).Query.AddResultColumn("Num_LogSQL")
        DirectCast(entidadeLogSql, BusinessEntity).Query.AddResultColumn("NumModulo_LogSQL")
        DirectCast(entidadeLogSql, BusinessEntity).Query.AddResultColumn("UsuarioUAU_LogSQL")
        DirectCast(entidadeLogSql, BusinessEntity).Query.AddResultColumn("DataHora_LogSQL")
        DirectCast(entidadeLogSql, BusinessEntity).Query.AddResultColumn("ExecutouSucesso_LogSQL")
        DirectCast(entidadeLogSql, BusinessEntity).Query.AddResultColumn("Assincrono_LogSQL")
        DirectCast(entidadeLogSql, BusinessEntity).Query.AddResultColumn("Duracao_LogSQL")
        DirectCast(entidadeLogSql, BusinessEntity).Query.AddResultColumn("SQL_LogSQL")
        DirectCast(entidadeLogSql, BusinessEntity).Query.AddResultColumn("Origem_LogSQL")
        DirectCast(entidadeLogSql, BusinessEntity).Query.Load("AND")
        Return entidadeLogSql
    End Function
    Public Function ConsultarQtdeRegistros() As Integer
        Dim businessEntity As BusinessEntity = New LogSQL
        ' Counts rows through an aliased aggregate column, which is read back by the alias
        ' QtdeTotal from the default view.
        businessEntity.Query.AddResultColumn("COUNT(Num_LogSQL)", "QtdeTotal")
        businessEntity.Query.Load("AND")
        Return CInt(businessEntity.DefaultView.Fields("QtdeTotal").Value)
    End Function
    Public Sub RegistrarLogSql(infoLogSql As LogSqlInfo, Optional forcaGravacaoNoBancoDeDados As Boolean = False)
    End Sub
    Private Sub InserirLogSql(infoLogSql As LogSqlInfo)
        Dim entidadeLogSql As New LogSQL()
        Try
            entidadeLogSql.Insert(infoLogSql)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Writes each buffered entry one by one, then empties the buffer. A failure partway through
    ''' leaves the whole buffer in place, including entries already written.
    ''' </summary>
    Private Sub InserirLogSql()
        Try
            For Each objeto As DictionaryEntry In ListaLogSql
                InserirLogSql(CType(objeto.Value, LogSqlInfo))
            Next
            ListaLogSql.Clear()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub InserirLogSqlComStringSQL()
        Dim objStringBulder As New StringBuilder
        Dim objDicionario As LogSqlInfo
        Dim entidadeLogSql As New LogSQL
        Dim objListParam As New ListDictionary
        Dim Param As Parameter = Nothing
        Dim numeroLinha As Integer = 1
        ' Position of the next row's SQL text parameter among all parameters. Each row adds eight
        ' parameters with the SQL text first, so rows 1, 2 and 3 place it at 1, 9 and 17.
        Dim numeroParameter As Integer = 9

        Try
            For Each objeto As DictionaryEntry In ListaLogSql
                objDicionario = CType(objeto.Value, LogSqlInfo)
                ' Skipped entries add no parameters and don't advance numeroLinha, so numbering
                ' stays contiguous across the rows that are written.
                If objDicionario.Duracao_LogSQL >= TempoMinimoDuracaoSql Then
                    Param = UAUADODBUtil.CriaADODBAParameter("@SQL_LogSQL" & numeroLinha.ToString, SqlDbType.NText, 1073741823)
                    ' ListDictionary keeps insertion order, which the positional @P placeholders
                    ' below rely on.
                    objListParam.Add(Param, objDicionario.SQL_LogSQL)
                    Param = UAUADODBUtil.CriaADODBAParameter("@NumModulo_LogSQL" & numeroLinha.ToString, SqlDbType.Int, 0)
                    objListParam.Add(Param, objDicionario.NumModulo_LogSQL)
                    Param = UAUADODBUtil.CriaADODBAParameter("@UsuarioUAU_LogSQL" & numeroLinha.ToString, SqlDbType.VarChar, 8)
                    ' A missing user name is sent as database null rather than Nothing.
                    If Not IsNothing(objDicionario.UsuarioUAU_LogSQL) Then
                        objListParam.Add(Param, objDicionario.UsuarioUAU_LogSQL)
                    Else
                        objListParam.Add(Param, DBNull.Value)
                    End If
                    Param = UAUADODBUtil.CriaADODBAParameter("@DataHora_LogSQL" & numeroLinha.ToString, SqlDbType.DateTime, 0)
                    objListParam.Add(Param, objDicionario.DataHora_LogSQL)
                    Param = UAUADODBUtil.CriaADODBAParameter("@ExecutouSucesso_LogSQL" & numeroLinha.ToString, SqlDbType.Bit, 0)
                    objListParam.Add(Param, objDicionario.ExecutouSucesso_LogSQL)
                    Param = UAUADODBUtil.CriaADODBAParameter("@Assincrono_LogSQL" & numeroLinha.ToString, SqlDbType.Bit, 0)
                    objListParam.Add(Param, objDicionario.Assincrono_LogSQL)
                    Param = UAUADODBUtil.CriaADODBAParameter("@Duracao_LogSQL" & numeroLinha.ToString, DataTypeEnum.adDouble, 18, 2)
                    objListParam.Add(Param, objDicionario.Duracao_LogSQL)
                    Param = UAUADODBUtil.CriaADODBAParameter("@Origem_LogSQL" & numeroLinha.ToString, SqlDbType.VarChar, 100)
                    ' Empty origin text is also stored as null, not as an empty string.
                    objListParam.Add(Param, If(Not String.IsNullOrEmpty(objDicionario.Origem_LogSQL), objDicionario.Origem_LogSQL, DBNull.Value))
                    ' No column list is given, so the value order must match the table's column
                    ' order.
                    objStringBulder.Append("INSERT INTO " & entidadeLogSql.QuerySource & " ")
                    objStringBulder.Append("VALUES (")
                    objStringBulder.Append("@NumModulo_LogSQL" & numeroLinha.ToString & ",")
                    objStringBulder.Append("@UsuarioUAU_LogSQL" & numeroLinha.ToString & ",")
                    objStringBulder.Append("@DataHora_LogSQL" & numeroLinha.ToString & ",")
                    objStringBulder.Append("@ExecutouSucesso_LogSQL" & numeroLinha.ToString & ",")
                    objStringBulder.Append("@Assincrono_LogSQL" & numeroLinha.ToString & ",")
                    objStringBulder.Append("@Duracao_LogSQL" & numeroLinha.ToString & ",")
                    ' The SQL text is referenced by position as @P<n> instead of by its name: row
                    ' 1 uses @P1, row 2 uses @P9 (after which numeroParameter becomes 17), and row
                    ' 3 uses @P17.
                    If numeroLinha > 1 Then
                        objStringBulder.Append("@P" & numeroParameter.ToString & ",")
                        numeroParameter = numeroParameter + 8
                    Else
                        objStringBulder.Append("@P" & numeroLinha.ToString & ",")
                    End If
                    objStringBulder.Append("@Origem_LogSQL" & numeroLinha.ToString & ") ")
                    numeroLinha = numeroLinha + 1
                End If
            Next

            ' An empty text means no entry met the duration threshold, so no connection is opened
            ' and the buffer isn't cleared here.
            If objStringBulder.Length > 0 Then
                entidadeLogSql.NotRecommendedConnection = UAUADODBUtil.OPENSqlConnection(New Connection, True, True)
                entidadeLogSql.ExecuteSql(objStringBulder.ToString(), objListParam, CommandTypeEnum.adCmdText)
                ' Closed and cleared on success, so the Finally block does not close it a second
                ' time; on failure the Finally block closes it.
                entidadeLogSql.NotRecommendedConnection.Close()
                entidadeLogSql.NotRecommendedConnection = Nothing
                ListaLogSql.Clear()
            End If
        Catch ex As Exception
            ' Wraps the error with the method name and stack trace, keeping the original as the
            ' inner exception.
            Throw New Exception(ex.Message & " - InserirLogSqlComStringSQL - " & ex.StackTrace, ex)
        Finally
            If Not objStringBulder Is Nothing Then
                objStringBulder = Nothing
            End If
            If Not entidadeLogSql Is Nothing Then
                If entidadeLogSql.NotRecommendedConnection IsNot Nothing Then
                    entidadeLogSql.NotRecommendedConnection.Close()
                    entidadeLogSql.NotRecommendedConnection = Nothing
                End If
                entidadeLogSql = Nothing
            End If
            If Not objListParam Is Nothing Then
                objListParam = Nothing
            End If
        End Try
    End Sub
    Public Sub GravarLogSqlNoBancoDados()
    End Sub
End Class
