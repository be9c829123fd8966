' Buffers usage-log entries in memory, merges repeats of the same entry by raising its use count,
' and writes them to the usage-log table as one batched, parameterized command.
' RegistrarLogUsoSistema hands each entry to the thread pool. RegistrarLogUso then adds the entry
' to the shared Hashtable and flushes the table, both under a lock on that table, and pushes the
' screen name onto a stack that RetornarStringUltimosFormularios reads. GravarLogsUsoSistema
' flushes on demand under the same lock. Query helpers read grouped rows and a row count back, and
' InserirLogUsoMobile writes a single entry straight to the table.
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports System.Threading
Imports System.Collections.Specialized
Imports Talledex.UAU.Seguranca.Interfaces.Gerenciadoras
Imports UAUADODB
Imports Talledex.UAU.DAL

<ComClass()> _
Public Class GerLogUsoSistema
    Implements IGerLogUsoSistema

    ''' <summary>
    ''' Pending entries keyed by the composite string built in
    ''' AdicionarLogUsoSistema(logUsoSisInfo). The instance itself is the lock object in
    ''' RegistrarLogUso and GravarLogsUsoSistema, so it is emptied with Clear rather than replaced.
    ''' </summary>
    Private listaLogUsoSistemaValue As Hashtable

    ''' <summary>
    ''' Screen names in registration order, newest on top. Entries are only pushed and never
    ''' removed, so only the reader limits the output to five.
    ''' </summary>
    Private pilhaCincoUltimosFormulariosValue As Stack(Of String)

    Private forcaGravacaoNoBancoDeDadosValue As Boolean

    Public Sub New()

    End Sub

    Private Property ListaLogUsoSistema() As Hashtable
        Get
            If listaLogUsoSistemaValue Is Nothing Then
                listaLogUsoSistemaValue = New Hashtable
            End If
            Return listaLogUsoSistemaValue
        End Get
        Set(ByVal value As Hashtable)
            listaLogUsoSistemaValue = value
        End Set
    End Property

    Private Property PilhaCincoUltimosFormularios() As Stack(Of String)
        Get
            If pilhaCincoUltimosFormulariosValue Is Nothing Then
                pilhaCincoUltimosFormulariosValue = New Stack(Of String)
            End If
            Return pilhaCincoUltimosFormulariosValue
        End Get
        Set(ByVal value As Stack(Of String))
            pilhaCincoUltimosFormulariosValue = value
        End Set
    End Property

    Private Property ForcarGravacaoNoBancoDeDados() As Boolean
        Get
            Return forcaGravacaoNoBancoDeDadosValue
        End Get
        Set(ByVal value As Boolean)
            forcaGravacaoNoBancoDeDadosValue = value
        End Set
    End Property

    ''' <summary>
    ''' Merges duplicates: when the key exists, the stored entry's Qtdeuso_lus goes up by one and
    ''' the passed object is dropped, so its own Qtdeuso_lus is not added. Two registrations of the
    ''' same entry leave one stored entry whose count is one higher.
    ''' </summary>
    Private Sub AdicionarLogUsoSistema(ByVal chave As String, ByVal logUsoSisInfo As LogUsoSistemaInfo)

        Try

            If ListaLogUsoSistema Is Nothing Then

                ListaLogUsoSistema = New Hashtable

            End If

            If ListaLogUsoSistema.ContainsKey(chave) Then

                Dim LogExistente As LogUsoSistemaInfo = Me.ListaLogUsoSistema.Item(chave)

                LogExistente.Qtdeuso_lus += 1

            Else

                ListaLogUsoSistema.Add(chave, logUsoSisInfo)

            End If

        Catch ex As Exception

            Throw New Exception(ex.Message & " - AdicionarLogUsoSistema - " & ex.StackTrace, ex)

        End Try

    End Sub

    Private Sub AdicionarLogUsoSistema(ByVal logUsoSisInfo As LogUsoSistemaInfo)

        Try


            If logUsoSisInfo Is Nothing Then
                Return
            End If

            Dim strChave As String

            With logUsoSisInfo

                ' Joins module, user, date, screen and detail with '+', then appends 0 or 1 for
                ' the production flag with no separator. For example, 'Fin', 'ana', date d,
                ' 'Tela1', 'X' and production True give 'Fin+ana+d+Tela1+X1'. Entries that differ
                ' in any of these fields stay apart.
                strChave = .Modulo_lus & "+" & .Usuario_lus & "+" & .Data_lus & "+" & .Telarecurso_lus & "+" & .Detalhe_lus & IIf(.BancoTipoProducao_lus = False, 0, 1)

            End With

            AdicionarLogUsoSistema(strChave, logUsoSisInfo)

        Catch ex As Exception

            Throw New Exception(ex.Message & " - AdicionarLogUsoSistema Preenchendo Chave - " & ex.StackTrace, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Returns True when forcing is on and at least one entry is pending, or, without forcing, when
    ''' 50 or more are pending. For example, 49 pending with no forcing gives False.
    ''' </summary>
    Private Function PodeGravarLogUsoSistemaNoBancoDeDados() As Boolean

        Try
            PodeGravarLogUsoSistemaNoBancoDeDados = False

            If Not ListaLogUsoSistema Is Nothing Then

                If ForcarGravacaoNoBancoDeDados Then

                    If ListaLogUsoSistema.Count > 0 Then
                        PodeGravarLogUsoSistemaNoBancoDeDados = True
                    End If

                Else

                    If ListaLogUsoSistema.Count >= 50 Then
                        PodeGravarLogUsoSistemaNoBancoDeDados = True
                    End If

                End If

            End If

        Catch ex As Exception

            Throw New Exception(ex.Message & " - PodeGravarLogUsoSistemaNoBancoDeDados - " & ex.StackTrace, ex)

        End Try

    End Function

    Public Sub RegistrarLogUsoSistema(ByVal logUsoSisInfo As LogUsoSistemaInfo, Optional ByVal forcaGravacaoNoBancoDeDados As Boolean = False) Implements IGerLogUsoSistema.RegistrarLogUsoSistema

        ForcarGravacaoNoBancoDeDados = forcaGravacaoNoBancoDeDados

        ' Returns at once and the entry is written later on a pool thread, so exceptions raised in
        ' RegistrarLogUso do not reach this caller.
        ThreadPool.QueueUserWorkItem(AddressOf RegistrarLogUso, logUsoSisInfo)

    End Sub

    Private Sub RegistrarLogUso(ByVal logUsoSisInfo As LogUsoSistemaInfo)

        Try

            ' Adding and flushing share one lock on the Hashtable, so a concurrent
            ' GravarLogsUsoSistema or another registration cannot enumerate or clear the table
            ' mid-write. Every registration triggers a flush, so the table normally holds just the
            ' new entry when it is written.
            SyncLock ListaLogUsoSistema

                AdicionarLogUsoSistema(logUsoSisInfo)

                InserirLogsUsoSistemaComStringSQL()

                ' Runs a full collection, waits for pending finalizers, then collects again so
                ' objects released by those finalizers are reclaimed too. This happens on every
                ' registration while the lock is held.
                System.GC.Collect()
                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()

            End SyncLock

            ' The stack has its own lock, so RetornarStringUltimosFormularios can read it without
            ' waiting on a database write.
            SyncLock PilhaCincoUltimosFormularios

                AdicionarUltimosFormularios(logUsoSisInfo)

            End SyncLock

        Catch ex As Exception

            Throw New Exception(ex.Message & " - RegistrarLogUso - " & ex.StackTrace, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Rows that share module, user, date, screen, detail and production flag collapse into one
    ''' group. The groups are sorted by date, module, screen, detail, then user.
    ''' </summary>
    Public Function ConsultarLogUsoSistema(ByVal qtdeRegistros As Integer) As LogUsoSistema

        Dim logUsoSis As LogUsoSistema = New LogUsoSistema

        With logUsoSis
            ' Top limits the number of groups returned. They are ordered as the deletion of a sent
            ' block orders them (AcaoEnviarLogUsoSistema.DeletarLogUsoSistema), so it removes these.
            .Query.Top = qtdeRegistros
            .Query.AddResultColumn(.ColumnNames.Modulo_lus)
            .Query.AddResultColumn(.ColumnNames.Usuario_lus)
            .Query.AddResultColumn(.ColumnNames.Data_lus)
            .Query.AddResultColumn(.ColumnNames.Telarecurso_lus)
            .Query.AddResultColumn(.ColumnNames.Detalhe_lus)
            ' SUM gives the total of the uses in each group. Two rows with Qtdeuso_lus 3 and 5
            ' report 8.
            .Query.AddResultColumn("SUM(Qtdeuso_lus)", .ColumnNames.Qtdeuso_lus)
            .Query.AddResultColumn(.ColumnNames.BancoTipoProducao_lus)
            .Query.AddGroupBy(.ColumnNames.Modulo_lus)
            .Query.AddGroupBy(.ColumnNames.Usuario_lus)
            .Query.AddGroupBy(.ColumnNames.Data_lus)
            .Query.AddGroupBy(.ColumnNames.Telarecurso_lus)
            .Query.AddGroupBy(.ColumnNames.Detalhe_lus)
            .Query.AddGroupBy(.ColumnNames.BancoTipoProducao_lus)
            .Query.AddOrderBy(.ColumnNames.Data_lus)
            .Query.AddOrderBy(.ColumnNames.Modulo_lus)
            .Query.AddOrderBy(.ColumnNames.Telarecurso_lus)
            .Query.AddOrderBy(.ColumnNames.Detalhe_lus)
            .Query.AddOrderBy(.ColumnNames.Usuario_lus)
            .Query.Load("AND")
        End With

        Return logUsoSis

    End Function

    Public Function ConsultarQtdeRegistros() As Integer

        Dim logUsoSis As LogUsoSistema = New LogUsoSistema

        With logUsoSis
            ' COUNT counts rows with a non-null Qtdeuso_lus, not uses. Two rows with Qtdeuso_lus 3
            ' and 5 give 2, where the SUM in ConsultarLogUsoSistema gives 8.
            .Query.AddResultColumn("COUNT(Qtdeuso_lus)", "QtdeTotal")
            .Query.Load("AND")

            ' Reads the single aggregate from the QtdeTotal field of the loaded recordset's
            ' current row.
            Return CInt(CType(.DefaultView, RecordsetClass).Fields.Item("QtdeTotal").Value)

        End With

    End Function

    Private Sub InserirLogUsoSistema(ByVal logUsoSisInfo As LogUsoSistemaInfo)

        Dim logUsoSis As LogUsoSistema = New LogUsoSistema

        Try
            logUsoSis.Insert(logUsoSisInfo)

        Catch ex As Exception

            Throw ex

        End Try

    End Sub

    Private Sub InserirLogsUsoSistemaComStringSQL()

        Dim objstrSQL As StringBuilder = New StringBuilder
        Dim objLogUsoSistema As LogUsoSistemaInfo
        Dim logUsoSis As LogUsoSistema = New LogUsoSistema
        Dim prms As ListDictionary = New ListDictionary
        Dim prm As UAUADODB.Parameter = Nothing
        Dim Contador As Integer = 1

        Try
            Dim ChaveEnumerator = ListaLogUsoSistema.GetEnumerator
            Do While ChaveEnumerator.MoveNext
                Dim itemEnumerator As System.Collections.DictionaryEntry = CType(ChaveEnumerator.Current, System.Collections.DictionaryEntry)

                objLogUsoSistema = CType(itemEnumerator.Value, LogUsoSistemaInfo)

                prm = UAUADODBUtil.CriaADODBAParameter("@Modulo_lus" & Contador.ToString, System.Data.SqlDbType.VarChar, 50)
                prms.Add(prm, objLogUsoSistema.Modulo_lus)
                prm = UAUADODBUtil.CriaADODBAParameter("@Usuario_lus" & Contador.ToString, System.Data.SqlDbType.VarChar, 8)
                prms.Add(prm, objLogUsoSistema.Usuario_lus)
                prm = UAUADODBUtil.CriaADODBAParameter("@Data_lus" & Contador.ToString, System.Data.SqlDbType.DateTime, 0)
                prms.Add(prm, objLogUsoSistema.Data_lus)
                prm = UAUADODBUtil.CriaADODBAParameter("@Telarecurso_lus" & Contador.ToString, System.Data.SqlDbType.VarChar, 300)
                prms.Add(prm, objLogUsoSistema.Telarecurso_lus)
                prm = UAUADODBUtil.CriaADODBAParameter("@Detalhe_lus" & Contador.ToString, System.Data.SqlDbType.VarChar, 300)
                ' A missing detail is sent as a single space.
                prms.Add(prm, IIf(objLogUsoSistema.Detalhe_lus Is Nothing, " ", objLogUsoSistema.Detalhe_lus))
                prm = UAUADODBUtil.CriaADODBAParameter("@Qtdeuso_lus" & Contador.ToString, System.Data.SqlDbType.SmallInt, 0)
                prms.Add(prm, objLogUsoSistema.Qtdeuso_lus)
                prm = UAUADODBUtil.CriaADODBAParameter("@BancoTipoProducao_lus" & Contador.ToString, System.Data.SqlDbType.Bit, 0)
                prms.Add(prm, objLogUsoSistema.BancoTipoProducao_lus)

                objstrSQL.Append("INSERT INTO " & logUsoSis.QuerySource & " ")
                objstrSQL.Append("VALUES (")
                objstrSQL.Append("@Modulo_lus" & Contador.ToString & ",")
                objstrSQL.Append("@Usuario_lus" & Contador.ToString & ",")
                objstrSQL.Append("@Data_lus" & Contador.ToString & ",")
                objstrSQL.Append("@Telarecurso_lus" & Contador.ToString & ",")
                objstrSQL.Append("@Detalhe_lus" & Contador.ToString & ",")
                objstrSQL.Append("@Qtdeuso_lus" & Contador.ToString & ",")
                objstrSQL.Append("@BancoTipoProducao_lus" & Contador.ToString & ") ")

                Contador = Contador + 1

            Loop

            ' With no pending entries, no text is built and no connection is opened.
            If objstrSQL.Length > 0 Then

                ' Opens a connection just for this batch and closes it right after the command
                ' runs.
                logUsoSis.NotRecommendedConnection = UAUADODBUtil.OPENSqlConnection(New ConnectionClass, True, True)

                logUsoSis.ExecuteSql(objstrSQL.ToString, prms, CommandTypeEnum.adCmdText, 0)

                logUsoSis.NotRecommendedConnection.Close()
                logUsoSis.NotRecommendedConnection = Nothing

                ' Entries are removed only after the command has run.
                ListaLogUsoSistema.Clear()

            End If

        Catch ex As Exception

            ' On failure, the connection is closed if it is open and close errors are ignored. The
            ' pending entries are discarded and the exception is not rethrown, so callers see no
            ' error.
            If Not logUsoSis.NotRecommendedConnection Is Nothing Then
                Try
                    logUsoSis.NotRecommendedConnection.Close()
                Catch
                End Try
                logUsoSis.NotRecommendedConnection = Nothing
            End If

            ListaLogUsoSistema.Clear()

        Finally

            If Not objstrSQL Is Nothing Then
                objstrSQL = Nothing
            End If

            If Not logUsoSis Is Nothing Then
                logUsoSis = Nothing
            End If

            If Not prms Is Nothing Then
                prms = Nothing
            End If

        End Try

    End Sub

    Public Sub GravarLogsUsoSistema()

        Try

            ' Uses the same lock as RegistrarLogUso, so a manual flush and a registration never
            ' run at the same time.
            SyncLock ListaLogUsoSistema
                InserirLogsUsoSistemaComStringSQL()
            End SyncLock

        Catch ex As Exception

            Throw New Exception(ex.Message & " - GravarLogsUsoSistema - " & ex.StackTrace, ex)

        End Try

    End Sub

    Private Sub AdicionarUltimosFormularios(ByVal logUsoSisInfo As LogUsoSistemaInfo)

        Try

            If PilhaCincoUltimosFormularios Is Nothing Then
                PilhaCincoUltimosFormularios = New Stack(Of String)
            End If

            ' A Nothing entry pushes nothing, but a Nothing screen name is still pushed.
            If Not IsNothing(logUsoSisInfo) Then
                PilhaCincoUltimosFormularios.Push(logUsoSisInfo.Telarecurso_lus)
            End If

        Catch ex As Exception

            Throw New Exception(ex.Message & " - AdicionarUltimosFormularios - " & ex.StackTrace, ex)

        End Try

    End Sub

    Public Function RetornarStringUltimosFormularios() As String

        Dim strRetorno As New StringBuilderVB6

        Try

            SyncLock PilhaCincoUltimosFormularios

                ' With more than five entries, only the first five positions are taken. With five
                ' or fewer, every entry is appended in the stack's enumeration order, newest
                ' first, each followed by ';', so pushes of A, B, C append 'C;B;A;'.
                If PilhaCincoUltimosFormularios.Count > 5 Then

                    For iItem As Integer = 0 To 4

                        strRetorno.Append(PilhaCincoUltimosFormularios(iItem) & ";")

                    Next

                ElseIf PilhaCincoUltimosFormularios.Count > 0 Then

                    For Each formulario As String In PilhaCincoUltimosFormularios

                        strRetorno.Append(formulario & ";")

                    Next

                End If

            End SyncLock

            Return strRetorno.RetornaString

        Catch ex As Exception
            Throw New Exception(ex.Message & " - RetornarStringUltimosFormularios - " & ex.StackTrace, ex)
        End Try

    End Function

    ''' <summary>
    ''' Writes one entry directly, with a use count of 1 and the current time, and skips the buffer
    ''' and the merge. BancoTipoProducao_lus is 1 when VerificarTipoBancoTeste returns False and 0
    ''' otherwise. Any exception is ignored, so callers get no signal of failure.
    ''' </summary>
    Public Sub InserirLogUsoMobile(ByVal usuario As String, ByVal tela As String, ByVal detalhe As String)

        Try
            Dim logUsoSisInfo As LogUsoSistemaInfo = New LogUsoSistemaInfo
            Dim logUsoSis As LogUsoSistema = New LogUsoSistema
            Dim gerRegistro As GerRegistro = New GerRegistro

            logUsoSisInfo.Modulo_lus = "UAU Mobile"
            logUsoSisInfo.Usuario_lus = usuario
            logUsoSisInfo.Data_lus = Now
            logUsoSisInfo.Telarecurso_lus = tela
            logUsoSisInfo.Detalhe_lus = detalhe
            logUsoSisInfo.Qtdeuso_lus = 1
            logUsoSisInfo.BancoTipoProducao_lus = IIf(gerRegistro.VerificarTipoBancoTeste() = False, 1, 0)

            SyncLock logUsoSisInfo
                logUsoSis.Insert(logUsoSisInfo)
            End SyncLock

        Catch ex As Exception

        End Try
    End Sub

End Class
