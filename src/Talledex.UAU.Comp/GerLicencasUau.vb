' Manages concurrent-use license entries in the Ctrlic table, each identified by a key string plus
' a terminal. The key is built from user, AD user, SID, host, client code, process id and path.
' Callers register or refresh an entry, check whether a user already holds one regardless of
' process id, release or mark one for release, and list or count open entries; several of these
' also purge rows whose Hor is older than a given number of minutes. RetornaLogLicenca,
' GetConstanteLogLicenca, DesmontaItemLicenca and the SQL queries all split the key by the same
' markers, so marker text and order must stay in step. Usage snapshots go to LogQtdeLicencasUso at
' most once per time window, and ObterNumeroLicencasUau reads the licensed quantity from
' configuration.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Seguranca.Entidades

''' <summary>
''' ComClass exposes the public members to COM clients, so changing their names or signatures
''' changes that interface.
''' </summary>
<ComClass()>
Public Class GerLicencasUau

    ''' <summary>
    ''' Writes the usage snapshot only when no LogQtdeLicencasUso row exists in the last
    ''' intQtdeMinutos minutes. For example, with 10 minutes, a row stamped 09:55 blocks a write at
    ''' 10:00, while one stamped 09:49 does not.
    ''' </summary>
    Public Sub GravarLogLicencas(ByVal Info As Repositorio.LogQtdeLicencasUsoInfo, ByVal intQtdeMinutos As Integer)
        Dim objLogQtdeLicencasUso As New LogQtdeLicencasUso()
        Dim objNumControl As New GerNumControl()
        Dim intNumLog As Integer
        ' Uses the transaction manager bound to the current thread, so the check and the insert
        ' run between one Begin and one Commit/Rollback.
        Dim objTranMgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr

        Try
            objTranMgr.BeginTransaction()

            If SePossuiLogNosUltimosMinutos(intQtdeMinutos) = False Then
                ' The integer GeraNumControl returns for the LogQtdeLicencasUso key becomes the
                ' row's number; it is requested only when a row will actually be inserted.
                intNumLog = objNumControl.GeraNumControl("LogQtdeLicencasUso", 0)

                Info.Num_loglu = intNumLog
                objLogQtdeLicencasUso.Insert(Info)
            End If

            objTranMgr.CommitTransaction()
        Catch ex As Exception
            ' Rolls back before rethrowing so the numbering call and the insert do not stay
            ' half-applied in the thread's transaction.
            objTranMgr.RollbackTransaction()

            Throw New Exception($"{ex.Message} - GravarLogLicencas - {ex.StackTrace}", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when at least one LogQtdeLicencasUso row has DataCad_Loglu between now minus
    ''' intQtdeMinutos minutes and now, both measured by the database clock.
    ''' </summary>
    Private Function SePossuiLogNosUltimosMinutos(ByVal intQtdeMinutos As Integer) As Boolean
        Try

            Dim objLogQtdeLicencasUso As New LogQtdeLicencasUso()
            Dim sSQL As New Text.StringBuilder()

            sSQL.Append("SELECT * FROM LogQtdeLicencasUso where DataCad_Loglu between dateadd(minute,-" & CStr(intQtdeMinutos) & ",getdate() ) AND getdate()")

            If CType(objLogQtdeLicencasUso.ExecuteSql(sSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0), UAUADODB.Recordset).RecordCount > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception

            Throw New Exception($"{ex.Message} - SePossuiLogNosUltimosMinutos - {ex.StackTrace}", ex)
        End Try
    End Function

    ''' <summary>
    ''' Releases one process's entry by deleting the row matching the full key (PID included) and
    ''' the computer name as Term. Returns True on the first successful delete, or False after three
    ''' failed attempts two seconds apart or if building the key fails.
    ''' </summary>
    Public Function LiberarLicenca(ByVal Usuario As String, ByVal UsuarioAD As String, ByVal SID As String, ByVal NomeComputador As String,
        ByVal codCliente As String, ByVal PID As String, ByVal path As String) As Boolean
        Dim intCont As Byte = 1

        Dim CtrlicInfo As New CtrlicInfo()

        Try
            CtrlicInfo.Term = NomeComputador
            CtrlicInfo.Log = RetornaLogLicenca(Usuario, UsuarioAD, SID, NomeComputador, codCliente, PID, path)

            intCont = 1
            Do
                Try
                    ' ExcluirLicencaUsuario either returns True or throws, so a failure is only
                    ' seen as an exception, which triggers the pause and retry.
                    Return ExcluirLicencaUsuario(CtrlicInfo)
                Catch ex As Exception
                    Threading.Thread.Sleep(2000)
                End Try
                intCont += 1
            Loop While intCont <= 3

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns 1 when the entry was refreshed and 0 otherwise. An empty or null user exits at once
    ''' with the default 0 and no purge.
    ''' </summary>
    Public Function AtualizarLicencas(ByVal usuario As String, ByVal sistema As String, ByVal licencaUsrInfo As CtrlicInfo, ByVal tempoAtualizacao As Integer) As Short
        Dim retorno As Short = 0

        Try
            If (String.IsNullOrEmpty(usuario)) Then Exit Function

            ' User SUPORTE and systems SEGURANÇA and PROUAU (compared case-insensitively) never
            ' get their entry rewritten, but expired rows are still purged below.
            If usuario.ToUpper <> "SUPORTE" AndAlso sistema.ToUpper <> "SEGURANÇA" AndAlso sistema.ToUpper <> "PROUAU" Then
                ' Delete-then-insert refreshes the row: InserirLicencaUsuario stamps Hor with the
                ' current time and resets LibLic to False.
                If ExcluirLicencaUsuario(licencaUsrInfo) Then
                    InserirLicencaUsuario(licencaUsrInfo)
                    retorno = 1
                End If
            End If

            ExcluirLicencasVencidas(tempoAtualizacao)

            Return retorno
        Catch ex As Exception
            ' Any exception is swallowed; if it comes from the purge after a refresh, 1 is still
            ' returned.
            Return retorno
        End Try
    End Function

    ''' <summary>
    ''' Reports whether the same user, AD user, SID, host, client and path already hold an entry
    ''' under any process id. When one is found, the caller's entry is also refreshed.
    ''' </summary>
    Public Function UsuarioPossuiLicenca(ByVal usuario As String, ByVal usuarioAD As String, ByVal SID As String, ByVal nomeComputador As String,
            ByVal codCliente As String, ByVal PID As String, ByVal path As String, ByVal sistema As String, ByVal licencaUsrInfo As CtrlicInfo,
            ByVal tempoAtualizacao As Integer) As Boolean
        Dim ConsultaLicenca As DAL.UAUrecordset
        Dim licenca As Object

        Try

            'Exclui licencas Vencidas
            ExcluirLicencasVencidas(tempoAtualizacao)

            licenca = RetornaLogLicenca(usuario, usuarioAD, SID, nomeComputador, codCliente, PID, path)
            licenca = licenca.ToString().Replace("_PID:" & PID, "")

            ConsultaLicenca = ConsultarLicencaUsuario(licenca)

            ' ConsultarLicencaUsuario returns Nothing on any query error, which is treated the
            ' same as no license.
            If ConsultaLicenca IsNot Nothing AndAlso ConsultaLicenca.RecordCount > 0 Then
                AtualizarLicencas(usuario, sistema, licencaUsrInfo, tempoAtualizacao)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads every LogQtdeLicencasUso row stamped at or after dataVerificacao into the returned
    ''' repository object; errors propagate unwrapped.
    ''' </summary>
    Public Function ConsultarLogQtdeLicencasUso(dataVerificacao As Date) As LogQtdeLicencasUso
        Dim objLogQtdeLicencasUso As New Repositorio.LogQtdeLicencasUso

        objLogQtdeLicencasUso.Where.DataCad_Loglu.Value = dataVerificacao
        objLogQtdeLicencasUso.Where.DataCad_Loglu.Operator = DAL.WhereParameter.Operand.GreaterThanEqual

        objLogQtdeLicencasUso.Query.Load("AND")

        Return objLogQtdeLicencasUso
    End Function

    Public Function ObterNumeroLicencasUau(ByVal bancoDadosUtilizado As String) As String
        Dim objConfiguracoes As New GerConfiguracoesUAU

        Try
            ' BDSGQ (any case) reads the ConfGeralSGQ/WLSGQ setting; any other database name reads
            ' ConfGeral/WLUAU.
            Dim configGerais As String = If(bancoDadosUtilizado.ToUpper() = "BDSGQ", objConfiguracoes.ConsultarConfigGerais("ConfGeralSGQ", "WLSGQ", ""), objConfiguracoes.ConsultarConfigGerais("ConfGeral", "WLUAU", ""))
            ' An empty setting yields "0" without calling the decryption routine; otherwise the
            ' decrypted text is returned as is.
            Dim licencas As String = If(configGerais <> "", UAU.Utils.Criptografia.DescriptografarSenhaUAU(configGerais), "0")

            Return licencas
        Catch ex As Exception
            Throw New Exception($"{ex.Message} - ObterNumeroLicencasUau - {ex.StackTrace}", ex)
        Finally
            If objConfiguracoes IsNot Nothing Then
                objConfiguracoes = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Finds Ctrlic rows whose Log equals licenca once the text from "_PID:" up to "_PATH:" is
    ''' removed on the server. The returned Log column is stripped the same way; any error yields
    ''' Nothing.
    ''' </summary>
    Private Function ConsultarLicencaUsuario(licenca As String) As DAL.UAUrecordset
        Dim rstLicencas As New DAL.UAUrecordset

        Try
            Dim objCtrlic As New Ctrlic()
            Dim sSql As New Text.StringBuilder()
            Dim recordset As New DAL.UAUrecordset()

            ' Quotes in licenca are doubled so the value stays inside the SQL string literal.
            sSql.Append($" SELECT Term,
                                   SUBSTRING(log, 1, CHARINDEX('_PID:', log) - 1) + 
                                   SUBSTRING(log, CHARINDEX('_PATH:', log), LEN(log)) AS Log,
                                   Hor,
                                   LibLic
                            FROM ctrlic
                            WHERE REPLACE(log, SUBSTRING(log, CHARINDEX('_PID:', log), CHARINDEX('_PATH:', log) - CHARINDEX('_PID:', log)), '') =  '{licenca.Replace("'", "''")}'")


            rstLicencas = objCtrlic.LoadSqlRecordset(sSql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
        Catch
            rstLicencas = Nothing
        End Try

        Return rstLicencas
    End Function

    ''' <summary>
    ''' Builds a per-process listing of open entries in a global temporary table and returns its
    ''' rows. Each row has the key split into columns, the user's name and group, the latest Hor and
    ''' the count of terminals sharing that key.
    ''' </summary>
    Public Function ConsultarLicencas(tempoAtualizacao As Integer, tabelaTemporaria As String) As DAL.UAUrecordset
        Dim rstLicencas As DAL.UAUrecordset = Nothing

        Try
            Dim objCtrlic As New Ctrlic()
            Dim sSql As New Text.StringBuilder()
            Dim recordset As New DAL.UAUrecordset()
            Dim boSystemInformation As New SystemInformation()

            ' The table name combines the caller's prefix with the dash-free value from GetGuid,
            ' and the SQL below adds the ## global temp prefix.
            tabelaTemporaria &= $"##{Replace(boSystemInformation.GetGuid, "-", "")}"

            Try
                ' A failed purge is ignored so the listing can still be produced while the table
                ' is busy.
                ExcluirLicencasVencidas(tempoAtualizacao)
            Catch ex As Exception

            End Try


            With sSql
                .Append("SELECT Agrupamento.LibLic,")
                .AppendLine("Agrupamento.USUARIO,")
                .AppendLine("Agrupamento.usuarioAD,")
                .AppendLine("Agrupamento.SID,")
                .AppendLine("Agrupamento.Computador,")
                .AppendLine("Agrupamento.EMP,")
                .AppendLine("Agrupamento.PID,")
                .AppendLine("Agrupamento.PATH,")
                .AppendLine("Agrupamento.Log,")
                .AppendLine("Agrupamento.Nome_usr,")
                .AppendLine("Agrupamento.Grupo_usr,")
                .AppendLine("Agrupamento.Descr_cad,")
                .AppendLine("Agrupamento.UltAtualizacao,")
                .AppendLine("Agrupamento.NumModulosAberto")
                .AppendLine($"INTO ##{tabelaTemporaria}")
                .AppendLine("FROM (")
                .AppendLine("SELECT")
                .AppendLine("   dados.LibLic,")
                .AppendLine("   dados.USUARIO,")
                .AppendLine("   dados.usuarioAD,")
                .AppendLine("   dados.SID,")
                .AppendLine("   dados.Computador,")
                .AppendLine("   dados.EMP,")
                .AppendLine("   dados.PID,")
                .AppendLine("   dados.PATH,")
                .AppendLine("   dados.Log,")
                .AppendLine("   dados.Nome_usr,")
                .AppendLine("   dados.Grupo_usr,")
                .AppendLine("   dados.Descr_cad,")
                .AppendLine("   MAX(dados.Hor) As UltAtualizacao,")
                .AppendLine("   COUNT(term) As NumModulosAberto")
                .AppendLine("FROM (")
                .AppendLine("   SELECT")
                .AppendLine("       LibLic,")
                ' Each column is the text between one marker and the next. The user is everything
                ' before "_AD", since the user segment has no marker of its own.
                .AppendLine("       SUBSTRING(Log, 0, CHARINDEX('_AD', Log)) AS USUARIO,")
                .AppendLine("       SUBSTRING(Log, CHARINDEX('_AD:', Log) + LEN('_AD:'), CHARINDEX('_SID:', Log) - CHARINDEX('_AD:', Log) - LEN('_AD:')) AS usuarioAD,")
                .AppendLine("       SUBSTRING(Log, CHARINDEX('_SID:', Log) + LEN('_SID:'), CHARINDEX('_HOSTNAME:', Log) - CHARINDEX('_SID:', Log) - LEN('_SID:')) AS SID,")
                .AppendLine("       SUBSTRING(Log, CHARINDEX('_HOSTNAME:', Log) + LEN('_HOSTNAME:'), CHARINDEX('_EMP:', Log) - CHARINDEX('_HOSTNAME:', Log) - LEN('_HOSTNAME:')) AS Computador,")
                .AppendLine("       SUBSTRING(Log, CHARINDEX('_EMP:', Log) + LEN('_EMP:'), CHARINDEX('_PID:', Log) - CHARINDEX('_EMP:', Log) - LEN('_EMP:')) AS EMP,")
                .AppendLine("       SUBSTRING(Log, CHARINDEX('_PID:', Log) + LEN('_PID:'), CHARINDEX('_PATH:', Log) - CHARINDEX('_PID:', Log) - LEN('_PID:')) AS PID,")
                .AppendLine("       SUBSTRING(Log, CHARINDEX('_PATH:', Log) + LEN('_PATH:'), LEN(Log)) AS PATH,")
                .AppendLine("       [Ctrlic].[Log],")
                .AppendLine("       u.Nome_usr,")
                .AppendLine("       u.Grupo_usr,")
                .AppendLine("       GruposDeUsuario.Descr_cad,")
                .AppendLine("       Ctrlic.Hor,")
                .AppendLine("       Ctrlic.Term")
                .AppendLine("   FROM Ctrlic")
                ' The inner join drops entries whose user segment matches no Login_usr in
                ' Usuarios; the group join is outer, so users without a group remain.
                .AppendLine("   INNER JOIN Usuarios u on u.Login_usr = SUBSTRING(Log, 0, CHARINDEX('_AD', Log))")
                .AppendLine("   LEFT OUTER JOIN GruposDeUsuario ON GruposDeUsuario.Cod_cad = u.Grupo_usr")
                ' Only keys containing all six markers in this order are parsed, which keeps the
                ' CHARINDEX arithmetic from getting negative lengths on other formats.
                .AppendLine("   WHERE Log LIKE '%_AD:%_SID:%_HOSTNAME:%_EMP:%_PID:%_PATH:%'")
                .AppendLine(") AS dados")
                .AppendLine("GROUP BY")
                .AppendLine("   dados.LibLic,")
                .AppendLine("   dados.USUARIO,")
                .AppendLine("   dados.usuarioAD,")
                .AppendLine("   dados.SID,")
                .AppendLine("   dados.Computador,")
                .AppendLine("   dados.EMP,")
                .AppendLine("   dados.PID,")
                .AppendLine("   dados.PATH,")
                .AppendLine("   dados.[Log],")
                .AppendLine("   dados.Nome_usr,")
                .AppendLine("   dados.Grupo_usr,")
                .AppendLine("   dados.Descr_cad")
                .AppendLine(") As Agrupamento")
            End With

            ' SELECT INTO fails if the table already exists, so any table left with that name is
            ' dropped first.
            DAL.UAUADODBUtil.Cnuau.Execute($"IF OBJECT_ID('tempdb..##{tabelaTemporaria}') IS NOT NULL DROP TABLE ##{tabelaTemporaria}")

            DAL.UAUADODBUtil.Cnuau.Execute(sSql.ToString)

            rstLicencas = objCtrlic.LoadSqlRecordset($"SELECT * FROM ##{tabelaTemporaria}", Nothing, UAUADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw New Exception($"{ex.Message} - ConsultarLicencas - {ex.StackTrace}", ex)
        End Try

        Return rstLicencas
    End Function

    ''' <summary>
    ''' Counts open licenses ignoring the process id. Rows are grouped by the key text before
    ''' "_PID:" plus the path, so two PIDs of the same user, host and path form one group with
    ''' NumModulosAberto 2. The return value is the number of groups, not the module total.
    ''' </summary>
    Public Function ConsultarQuantidadeModulosAbertos() As String

        Try
            Dim objCtrlic As New Ctrlic()
            Dim sSql As New Text.StringBuilder()
            Dim recordset As New DAL.UAUrecordset()
            Dim total As String

            With sSql
                .Append("SELECT
                        	SUBSTRING([Log], 0, CHARINDEX('_PID:', [Log])) + 
                            '_PATH:' + 
                            SUBSTRING([Log], CHARINDEX('_PATH:', [Log]) + LEN('_PATH:'), LEN([Log])) AS Licenca,
                            MAX(Hor) AS UltAtualizacao,
                            COUNT(DISTINCT SUBSTRING([Log], CHARINDEX('_PID:', [Log]) + LEN('_PID:'), CHARINDEX('_PATH:', [Log]) - CHARINDEX('_PID:', [Log]) - LEN('_PID:'))) AS NumModulosAberto
                        FROM Ctrlic
                        WHERE [Log] LIKE '%_AD:%_SID:%_HOSTNAME:%_EMP:%_PID:%_PATH:%'
                        GROUP BY
                        	SUBSTRING([Log], 0, CHARINDEX('_PID:', [Log])),
                            SUBSTRING([Log], CHARINDEX('_PATH:', [Log]) + LEN('_PATH:'), LEN([Log]))")
            End With

            Dim rstLicencas = objCtrlic.LoadSqlRecordset(sSql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

            ' RecordCount is an integer, implicitly converted to String for the return value.
            total = rstLicencas.RecordCount

            Return total
        Catch ex As Exception
            Throw New Exception($"{ex.Message} - ConsultarQuantidadeModulosAbertos - {ex.StackTrace}", ex)
        End Try

    End Function

    ''' <summary>
    ''' Deletes every Ctrlic row whose Hor is earlier than tempoAtualizacao minutes before the
    ''' database's current time; with 5 at 10:00, rows before 09:55 go.
    ''' </summary>
    Private Sub ExcluirLicencasVencidas(ByVal tempoAtualizacao As Integer)
        Try
            Dim objCtrlic As New Ctrlic()

            objCtrlic.Where.Hor.Value = $"DATEADD(n,-{tempoAtualizacao}, GETDATE())"
            objCtrlic.Where.Hor.Operator = DAL.WhereParameter.Operand.LessThan
            ' With UseParameter off, the DATEADD text is placed into the generated condition as an
            ' expression rather than bound as a date value.
            objCtrlic.Where.Hor.UseParameter = False
            objCtrlic.Query.DeleteFromQuery("AND")
        Catch ex As Exception
            Throw New Exception("O registro/tabela de Controle de Licenças pode estar travada, não foi possível excluir as licenças vencidas. " & ex.Message & " - ExcluirLicencasVencidas - " & ex.StackTrace, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads expired rows without taking shared locks, then deletes them one at a time by their Log
    ''' and Term pair.
    ''' </summary>
    Private Sub RemoverLicencasVencidas(ByVal tempoAtualizacao As Integer)
        Try
            Dim objCtrLic As New Ctrlic()
            Dim sSql As New Text.StringBuilder()
            Dim rstCtrLicencas As New DAL.UAUrecordset()

            sSql.AppendFormat("SELECT * FROM Ctrlic WITH(NOLOCK) WHERE Hor < DATEADD(n,-{0}, GETDATE())", tempoAtualizacao)
            rstCtrLicencas = objCtrLic.LoadSqlRecordset(sSql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

            If rstCtrLicencas.RecordCount > 0 Then
                Do Until rstCtrLicencas.EOF
                    Dim objCtrlicExclusao As New Ctrlic()
                    objCtrlicExclusao.Delete(CStr(rstCtrLicencas.Fields("Log").Value), CStr(rstCtrLicencas.Fields("Term").Value))
                    rstCtrLicencas.MoveNext()
                Loop
            End If

        Catch ex As Exception
            Throw New Exception($"{ex.Message} - RemoverLicencasVencidas - {ex.StackTrace}", ex)
        End Try
    End Sub

    Public Function RetornaLogLicenca(ByVal usuario As String, ByVal usuarioAD As String, ByVal SID As String, ByVal nomeComputador As String,
            ByVal codCliente As String, ByVal PID As String, ByVal path As String) As String
        Try
            Dim log As String
            log = $"{GetConstanteLogLicenca(ChavesLicencaUau.UserUAU)}{usuario}" &
                  $"{GetConstanteLogLicenca(ChavesLicencaUau.UserAD)}{usuarioAD}" &
                  $"{GetConstanteLogLicenca(ChavesLicencaUau.SID)}{SID}" &
                  $"{GetConstanteLogLicenca(ChavesLicencaUau.HostName)}{nomeComputador}" &
                  $"{GetConstanteLogLicenca(ChavesLicencaUau.Cliente)}{codCliente}" &
                  $"{GetConstanteLogLicenca(ChavesLicencaUau.PID)}{PID}" &
                  $"{GetConstanteLogLicenca(ChavesLicencaUau.Path)}{path}"

            ' Apostrophes are removed from the whole key, so a value containing one is stored and
            ' compared without it.
            Return log.Replace("'", String.Empty)
        Catch ex As Exception
            Throw New Exception(ex.Message & " - RetornaLogLicenca - " & ex.StackTrace, ex)
        End Try
    End Function

    ''' <summary>
    ''' UserUAU matches no case and yields an empty string, which is why the user name leads the key
    ''' with no marker.
    ''' </summary>
    Private Function GetConstanteLogLicenca(ByVal chave As ChavesLicencaUau) As String
        Dim log As String = ""
        Select Case chave 'User é verificado nas rotinas acima
            Case ChavesLicencaUau.UserAD
                log = "_AD:"
            Case ChavesLicencaUau.SID
                log = "_SID:"
            Case ChavesLicencaUau.HostName
                log = "_HOSTNAME:"
            Case ChavesLicencaUau.Cliente
                log = "_EMP:"
            Case ChavesLicencaUau.PID
                log = "_PID:"
            Case ChavesLicencaUau.Path
                log = "_PATH:"
        End Select

        Return log
    End Function

    ''' <summary>
    ''' Extracts the value following chave's marker up to the next key's marker, or to the end for
    ''' the last key. The next key is taken as chave + 1, so the enum's numeric values must follow
    ''' the segment order of the key.
    ''' </summary>
    Public Function DesmontaItemLicenca(log As String, chave As ChavesLicencaUau) As String
        Try
            Dim constante As String = GetConstanteLogLicenca(chave)
            Dim posicao As Integer = 0

            If Not String.IsNullOrEmpty(constante) Then
                ' For UserUAU the marker is empty, so extraction starts at position 0.
                posicao = log.IndexOf(constante) + constante.Length
            End If

            ' Enum values come back sorted numerically, so the last element is the highest key,
            ' whose value runs to the end of the string.
            Dim chaves() As Integer = [Enum].GetValues(GetType(ChavesLicencaUau)).Cast(Of Integer)().ToArray()

            If Convert.ToInt32(chave) = chaves(chaves.Length - 1) Then
                Return log.Substring(posicao)
            End If

            constante = GetConstanteLogLicenca(CType(chave + 1, ChavesLicencaUau))
            Return log.Substring(posicao, log.IndexOf(constante) - posicao)
        Catch ex As Exception
            Throw New Exception($"{ex.Message} - DesmontaItemLicenca - {ex.StackTrace}", ex)
        End Try
    End Function

    ''' <summary>
    ''' Deletes the row for the Log and Term in licencaUsrInfo; returns True on success and
    ''' otherwise throws, never returning False.
    ''' </summary>
    Public Function ExcluirLicencaUsuario(ByVal licencaUsrInfo As CtrlicInfo) As Boolean
        Try
            Dim objCtrlic As New Ctrlic()
            objCtrlic.Delete(licencaUsrInfo)

            Return True
        Catch ex As Exception
            Throw New Exception($"{ex.Message} - ExcluirLicencaUsuario - {ex.StackTrace}", ex)
        End Try
    End Function

    ''' <summary>
    ''' Stamps the caller's object with the current time and LibLic False, then inserts only if no
    ''' row with the same Log and Term exists.
    ''' </summary>
    Private Sub InserirLicencaUsuario(ByVal licencaUsrInfo As CtrlicInfo)
        Try
            Dim objCtrlic As New Ctrlic()
            licencaUsrInfo.Hor = Date.Now
            licencaUsrInfo.LibLic = False

            If Not objCtrlic.LoadByPrimaryKey(licencaUsrInfo.Log, licencaUsrInfo.Term) Then
                objCtrlic.Insert(licencaUsrInfo)
            End If
        Catch ex As Exception
            Throw New Exception($"{ex.Message} - InserirLicencaUsuario - {ex.StackTrace}", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes Hor for the exact Term and Log. The time is written as "MM/dd/yyyy HH:mm:ss" text,
    ''' and a null Term or Log is compared as an empty string.
    ''' </summary>
    Private Sub AlterarDataHoraLicencaUsuario(ByVal licencaUsrInfo As CtrlicInfo)
        Try
            Dim objCtrlic As New Ctrlic()
            Dim sSql As New Text.StringBuilder()

            sSql.AppendFormat("UPDATE CtrLic SET HOR = '{0}' WHERE ", Format(Date.Now, "MM/dd/yyyy HH:mm:ss"))
            sSql.AppendFormat("Term = '{0}' AND ", If(licencaUsrInfo.Term, "").Replace("'", "''"))
            sSql.AppendFormat("Log = '{0}'", If(licencaUsrInfo.Log, "").Replace("'", "''"))

            objCtrlic.ExecuteSql(sSql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            sSql = Nothing
            objCtrlic = Nothing
        Catch ex As Exception
            Throw New Exception($"{ex.Message} - AlterarDataHoraLicencaUsuario - {ex.StackTrace}", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Flags every row with this exact key for release, whatever its terminal, then records a
    ''' "ModuloFechado" event. The event names the current UAU user and the AD user and host parsed
    ''' from the key.
    ''' </summary>
    Public Sub MarcarLicencaParaLiberacao(keyLiberar As String)
        Try
            Dim objCtrlic As New Ctrlic()
            Dim sSql As New Text.StringBuilder()

            sSql.Append("UPDATE CtrLic SET LibLic = 1 WHERE [Log] = '" & Replace(keyLiberar, "'", "''") & "'")
            objCtrlic.ExecuteSql(sSql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            sSql = Nothing

            Dim eventosInfo As New EventosInfo()
            Dim objEventos As New GerEventos()

            ' The key must contain the AD and hostname markers, since DesmontaItemLicenca slices
            ' between them.
            Dim UsuarioAD = DesmontaItemLicenca(keyLiberar, ChavesLicencaUau.UserAD)
            Dim HostName = DesmontaItemLicenca(keyLiberar, ChavesLicencaUau.HostName)

            eventosInfo.Chave_ev = "ModuloFechado"
            eventosInfo.Data_ev = Date.Now
            eventosInfo.Descricao_ev = $"O administrador do UAU({Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU}) solicitou a liberação da licença do usuário {UsuarioAD} no computador {HostName}."
            eventosInfo.Evento_ev = "ModuloFechado"
            eventosInfo.Hora_ev = Now
            eventosInfo.Objeto_ev = Helpers.Sistema.UAUInfra.ContextoSeguranca.ModuloUau
            eventosInfo.Origem_ev = Helpers.Sistema.UAUInfra.ContextoSeguranca.ModuloUau
            eventosInfo.Usuario_ev = Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU

            ' The flag update is already executed when the event is written, so a failure here
            ' throws without undoing it.
            objEventos.InserirEventos(eventosInfo)
        Catch ex As Exception
            Throw New Exception($"{ex.Message} - MarcarLicencaParaLiberacao - {ex.StackTrace}", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts the entry if no row with its Log and Term exists, otherwise only updates Hor, then
    ''' purges expired rows. Every error, including a failed purge, is swallowed.
    ''' </summary>
    Public Sub GravarLicencaUsuario(licencaUsrInfo As CtrlicInfo, tempoAtualizacao As Integer)
        Try
            Dim objCtrlic As New Ctrlic()

            objCtrlic.LoadByPrimaryKey(licencaUsrInfo.Log, licencaUsrInfo.Term)

            If objCtrlic.RowCount = 0 Then
                InserirLicencaUsuario(licencaUsrInfo)
            Else
                AlterarDataHoraLicencaUsuario(licencaUsrInfo)
            End If

            ExcluirLicencasVencidas(tempoAtualizacao)
        Catch ex As Exception

        End Try
    End Sub

End Class
