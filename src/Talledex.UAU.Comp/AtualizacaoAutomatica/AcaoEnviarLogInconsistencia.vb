' Sends the locally stored inconsistency log rows to the SuporteNet service in batches, deleting
' each batch once it has been uploaded. IniciarAcao reads the company number and the batch size
' from the general configuration, then calls EnviarLogInconsistencia. That method loads the
' earliest rows and turns them into INSERT text through MontarInsertsLogInconsistencia and
' LiteralSql. It strips control characters, compresses and uploads the text, and calls itself
' again until no rows remain. Each batch's upload, delete and date update share one transaction
' from TransactionMgr, and the company number field must be set by IniciarAcao before the later
' steps read it.
Imports Talledex.UAU.DAL

Namespace AtualizacaoAutomatica
Partial Public Class AcaoEnviarLogInconsistencia
    Inherits AcaoAtualizacaoAutomatica

    ''' <summary>
    ''' Company number from the general configuration, with -1 meaning it is not configured.
    ''' EnviarLogInconsistencia and GerarPendenciaParaUsrSuporte read it, so IniciarAcao must set it
    ''' first.
    ''' </summary>
    Private strNumEmpSite As Integer
    Public Const ControleDeAtualizacaoAutomatica As Integer = 4

    Public Overrides ReadOnly Property Descricao() As String
        Get
            Return "Envio de log de inconsistência"
        End Get
    End Property

    ''' <summary>
    ''' Sends only when the company number is configured; at -1 the method returns without calling
    ''' OnAcaoFinalizada. Any exception from the batches or from the pending call is reported as a
    ''' failed finish carrying its message, not propagated.
    ''' </summary>
    Public Overrides Sub IniciarAcao()
        Dim objConfiguracoesUAU As New GerConfiguracoesUAU
        Dim objGerRegistro As New GerRegistro
        Dim intQtdeLogInconsistencia As Integer = 0

        Try
            OnExecutandoAcao("Consultando o número da empresa...")

            strNumEmpSite = CType(objConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", -1), Integer)

            If strNumEmpSite <> -1 Then

                ' Defaults to 100. The value becomes the TOP of both the load and the delete, so
                ' both must select the same rows.
                intQtdeLogInconsistencia = CType(objConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WQtdeLogInconsistencia", 100), Integer)
                OnExecutandoAcao("Consultando a quantidade de log's de inconsistência a serem enviados " & intQtdeLogInconsistencia.ToString & " registros por vez...")

                OnExecutandoAcao("Iniciando o processo de envio...")
                EnviarLogInconsistencia(intQtdeLogInconsistencia)

                ' Runs after the send loop returns normally, including when no rows were found. It
                ' is skipped when sending throws.
                GerarPendenciaParaUsrSuporte()

            End If

        Catch ex As Exception
            OnAcaoFinalizada(False, ex.Message)
        Finally
            If (Not objConfiguracoesUAU Is Nothing) Then
                objConfiguracoesUAU = Nothing
            End If

            If (Not objGerRegistro Is Nothing) Then
                objGerRegistro = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Sends one batch and then calls itself for the next, so each batch adds a level of recursion
    ''' and the chain ends in the empty-result branch. The Static counters belong to the instance
    ''' and are never reset, so they carry over across batches and across repeated IniciarAcao runs
    ''' on the same object.
    ''' </summary>
    Private Sub EnviarLogInconsistencia(ByVal qtdeLogInconsistencia As Integer)
        Static nTentativas As Integer = 0
        ' Counts batches sent, not rows. The empty branch uses it to tell "nothing was sent" from
        ' "all batches done".
        Static intRegistrosAtual As Integer = 0

        Dim objTransaction As DAL.TransactionMgr = Nothing

        Try

            Dim objlogInconsistencia As New Repositorio.LogInconsistencia
            Dim objGerConfiguracoesUAU As New GerConfiguracoesUAU
            Dim strInserts As String = ""
            objTransaction = TransactionMgr.ThreadTransactionMgr

            OnExecutandoAcao("Consultando os " & qtdeLogInconsistencia.ToString() & " primeiros log's de inconsistência...")
            With objlogInconsistencia
                ' This ordering must stay identical to the ORDER BY in DeletarLogInconsistencia,
                ' or the delete would remove rows other than the ones just sent.
                .Query.Top = qtdeLogInconsistencia
                .Query.AddOrderBy("DataCad_logi", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("NumInc_logi", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("NativoInc_logi", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("Origem_logi", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("UsrCad_logi", WhereParameter.Dir.ASC)

                .Query.Load()

                ' An empty table ends the recursion. The date is stored, and the action finishes
                ' as failed only when this instance never sent a batch; otherwise it finishes as
                ' successful.
                If .DefaultView.RecordCount.ToString.Equals("0") Then
                    OnExecutandoAcao("Gravando a data da última atualização de log de inconsistência...")
                    ' The time part of the format is fixed at zeros, so only the day is kept.
                    objGerConfiguracoesUAU.GravarConfigGerais("UltimaAtualizDados", "LogInconsistencia", Format(Now(), "dd/MM/yyyy 00:00:00"))

                    If intRegistrosAtual = 0 Then
                        OnAcaoFinalizada(False, "Nenhum log de inconsistência enviado...")
                    Else
                        OnAcaoFinalizada(True, " ")
                    End If

                ElseIf .DefaultView.RecordCount <> 0 Then
                    OnExecutandoAcao("Montando os inserts separando por vírgula...")
                    strInserts = MontarInsertsLogInconsistencia(objlogInconsistencia, strNumEmpSite)

                    OnExecutandoAcao("Removendo caracteres inválidos...")
                    strInserts = RemoveCaracteresInvalidosXML(strInserts)

                    ' Se ja deu alguma exception nessa rotina, nao atualiza a data da ultima atualizacao
                    ' nas configuracoes gerais
                    If nTentativas > 0 Then
                        objGerConfiguracoesUAU.GravarConfigGerais("UltimaAtualizDados", "LogInconsistencia", Format(Now(), "dd/MM/yyyy 00:00:00"))
                    End If

                    ' The upload, the delete and the date update all run inside this transaction.
                    ' If the delete or the commit fails after the upload succeeded, the rollback
                    ' restores the rows and they are sent again on a later run.
                    objTransaction.BeginTransaction()
                    Try

                        OnExecutandoAcao("Compactando os inserts a serem enviados contendo " & strInserts.Length.ToString & " caracteres...")
                        Dim arquivoCompactadoArray As Byte()
                        ' The Using block disposes Compactador even when compression throws.
                        Using comp As New Compactador
                            arquivoCompactadoArray = comp.CompactarConteudoString(strInserts)
                        End Using

                        OnExecutandoAcao("Tamanho do conteúdo compactado a ser enviado " & arquivoCompactadoArray.Length & "...")

                        OnExecutandoAcao("Atualizando os logs de inconsistência no SuporteNet...")
                        SuporteNetSite.AtuAutomatica(0).AtualizarLogInconsistenciaBuffer(arquivoCompactadoArray)

                        OnExecutandoAcao("Excluindo os logs enviados...")
                        ' Deletes by TOP N again rather than by the loaded keys, relying on the
                        ' identical ordering.
                        DeletarLogInconsistencia(qtdeLogInconsistencia)


                        OnExecutandoAcao("Gravando a data da última atualização de logs de inconsistência...")
                        objGerConfiguracoesUAU.GravarConfigGerais("UltimaAtualizDados", "LogInconsistencia", Format(Now(), "dd/MM/yyyy 00:00:00"))


                        intRegistrosAtual += 1
                        ' Shows the number of batches sent so far and the row count of the current
                        ' batch.
                        OnExecutandoAcao("Envio de log n.º " & intRegistrosAtual.ToString & " de " & .RowCount.ToString & " registros..." & vbNewLine)
                        objTransaction.CommitTransaction()
                        ' Cleared after the commit so that, if a later recursive batch fails, the
                        ' outer handler does not try to roll back this committed transaction.
                        objTransaction = Nothing
                        ' sobrecarga no objeto LogInconsistencia apos enviar cada 100 registros
                        ' garbage collector
                        .Dispose()
                        objGerConfiguracoesUAU = Nothing
                        ' Failures in the next batch come back already rethrown as
                        ' ExceptionValidacaoUAU by that call's outer handler.
                        EnviarLogInconsistencia(qtdeLogInconsistencia)
                    Catch ex As System.Net.WebException
                        objTransaction.RollbackTransaction()
                        ' The counter is raised here and again before the retry. On the first
                        ' failure it goes 0 to 1, passes the check, becomes 2 and retries once. On
                        ' a second failure it becomes 3, and the failure is raised.
                        nTentativas += 1

                        ' Only ConnectionClosed, Timeout and MessageLengthLimitExceeded are
                        ' retried. Every status raises the shared counter, so at most one retry
                        ' happens per instance, and none once any earlier WebException has been
                        ' counted.
                        Select Case ex.Status

                            Case Net.WebExceptionStatus.ConnectionClosed,
                                 Net.WebExceptionStatus.Timeout,
                                 Net.WebExceptionStatus.MessageLengthLimitExceeded

                                ' só tenta fazer a mesma chamada 1 vez.
                                If nTentativas <= 1 Then
                                    nTentativas += 1
                                    EnviarLogInconsistencia(qtdeLogInconsistencia)
                                Else
                                    Throw New ExceptionValidacaoUAU(ex.Message, Nothing, EnumErrosUAU.ErroLogInconsistencia)
                                End If

                            Case Net.WebExceptionStatus.RequestProhibitedByCachePolicy
                                ' These two messages carry no error code here, but the outer
                                ' handler rewraps them with ErroLogInconsistencia and keeps only
                                ' the message.
                                Throw New ExceptionValidacaoUAU("Acesso Negado pela politica de cache!")

                            Case Net.WebExceptionStatus.RequestProhibitedByProxy
                                Throw New ExceptionValidacaoUAU("Acesso Negado pelo proxy!")

                            Case Else
                                Throw New ExceptionValidacaoUAU(ex.Message, Nothing, EnumErrosUAU.ErroLogInconsistencia)

                        End Select
                    Catch soapex As System.Web.Services.Protocols.SoapException
                        objTransaction.RollbackTransaction()
                        Throw New ExceptionValidacaoUAU(soapex.Message, Nothing, EnumErrosUAU.ErroLogInconsistencia)
                    End Try

                End If
            End With
        Catch ex As Exception
            ' Every exception passes through here, including those thrown by the inner handlers.
            ' The transaction is rolled back if it is still referenced, and the error is rewrapped
            ' with ErroLogInconsistencia, so callers see only the message text.
            If objTransaction IsNot Nothing Then
                objTransaction.RollbackTransaction()
            End If
            Throw New ExceptionValidacaoUAU(ex.Message, Nothing, EnumErrosUAU.ErroLogInconsistencia)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one DELETE that matches rows by a key made of NumInc, NativoInc, DataCad, Origem and
    ''' UsrCad cast to varchar and concatenated. The first intNumRegLog keys are taken in the same
    ''' order as the load. Any row whose concatenated key equals one of those keys is deleted too,
    ''' even if it lies past the first N. For example, with N = 100, a 101st row identical in all
    ''' five columns goes as well.
    ''' </summary>
    Private Sub DeletarLogInconsistencia(ByVal intNumRegLog As Integer)
        Dim sbSQL As New Text.StringBuilder
        Dim objlogInconsistencia As New Repositorio.LogInconsistencia
        sbSQL.Append("DELETE FROM " & objlogInconsistencia.QuerySource)
        sbSQL.Append(" WHERE (CAST(NumInc_logi as varchar) +")
        sbSQL.Append(" CAST(NativoInc_logi as varchar)+")
        sbSQL.Append(" CAST(DataCad_logi as varchar) + ")
        sbSQL.Append("Origem_logi + UsrCad_logi) IN")
        ' intNumRegLog is an Integer, so the text placed after TOP is always a number.
        sbSQL.Append(" (SELECT TOP " & intNumRegLog.ToString() & " (cast(NumInc_logi as varchar)")
        sbSQL.Append(" + cast(NativoInc_logi as varchar)")
        sbSQL.Append(" + cast(DataCad_logi as varchar) + ")
        sbSQL.Append("Origem_logi + UsrCad_logi) as Teste")
        sbSQL.Append(" From " & objlogInconsistencia.QuerySource)
        sbSQL.Append(" ORDER BY DataCad_logi, ")
        sbSQL.Append("NumInc_logi, NativoInc_logi, ")
        sbSQL.Append("Origem_logi, UsrCad_logi)")

        objlogInconsistencia.ExecuteSql(sbSQL.ToString)
    End Sub

    'Funcão responsável por remover os caracteres inválidos do Xml
    Private Function RemoveCaracteresInvalidosXML(ByVal strInserts As String) As String

        ' AQUI EH QUE RETIRO OS CARACTERES PROBLEMATICOS NA INSERCAO DE INCONSISTENCIAS
        strInserts = strInserts.Replace(ChrW(1), "")
        ' Together with the ChrW(1) line, the ChrW calls remove codes 1 to 8, 11 to 31 and 127.
        ' Tab (9) and line feed (10) stay, while carriage return (13) is removed.
        strInserts = strInserts.Replace(ChrW(2), "")
        strInserts = strInserts.Replace(ChrW(3), "")
        strInserts = strInserts.Replace(ChrW(4), "")
        strInserts = strInserts.Replace(ChrW(5), "")
        strInserts = strInserts.Replace(ChrW(6), "")
        strInserts = strInserts.Replace(ChrW(7), "")
        strInserts = strInserts.Replace(ChrW(8), "")
        strInserts = strInserts.Replace(ChrW(11), "")
        strInserts = strInserts.Replace(ChrW(12), "")
        strInserts = strInserts.Replace(ChrW(13), "")
        strInserts = strInserts.Replace(ChrW(14), "")
        strInserts = strInserts.Replace(ChrW(15), "")
        strInserts = strInserts.Replace(ChrW(16), "")
        strInserts = strInserts.Replace(ChrW(17), "")
        strInserts = strInserts.Replace(ChrW(18), "")
        strInserts = strInserts.Replace(ChrW(19), "")
        strInserts = strInserts.Replace(ChrW(20), "")
        strInserts = strInserts.Replace(ChrW(21), "")
        strInserts = strInserts.Replace(ChrW(22), "")
        strInserts = strInserts.Replace(ChrW(23), "")
        strInserts = strInserts.Replace(ChrW(24), "")
        strInserts = strInserts.Replace(ChrW(25), "")
        strInserts = strInserts.Replace(ChrW(26), "")
        strInserts = strInserts.Replace(ChrW(27), "")
        strInserts = strInserts.Replace(ChrW(28), "")
        strInserts = strInserts.Replace(ChrW(29), "")
        strInserts = strInserts.Replace(ChrW(30), "")
        strInserts = strInserts.Replace(ChrW(31), "")
        strInserts = strInserts.Replace(ChrW(127), "")
        ' These five use Chr rather than ChrW, so each number is mapped through the current ANSI
        ' code page, and the character actually removed depends on that code page.
        strInserts = strInserts.Replace(Chr(129), "")
        strInserts = strInserts.Replace(Chr(141), "")
        strInserts = strInserts.Replace(Chr(143), "")
        strInserts = strInserts.Replace(Chr(144), "")
        strInserts = strInserts.Replace(Chr(157), "")

        Return strInserts

    End Function

    ''' <summary>
    ''' Reads the loaded rows from the current position to EOF and appends one INSERT per row, with
    ''' no separator between statements. Text values go through LiteralSql, and Descr, Objeto and
    ''' ChaveRegAtual first pass through TrocarCaracteresEspeciais. Numbers and strNumEmpSite are
    ''' placed unquoted. Any exception, such as an unknown module name, reaches the caller
    ''' unchanged.
    ''' </summary>
    Private Function MontarInsertsLogInconsistencia(ByVal objLogInc As Repositorio.LogInconsistencia, ByVal strNumEmpSite As String) As String
        Try

            Dim sbInsert As New Text.StringBuilder
            Dim strModulo As String
            Dim strModNumeric As String
            Dim strObjeto As String = String.Empty

            With objLogInc
                While Not .EOF
                    ' Alteracao para inserir somente os 49 primeiros caracteres de um objeto cuja dimensao pode ultrapassar os 49 e gerar erro de SQL String cortada.
                    If Not String.IsNullOrEmpty(CType(.Fields("Objeto_logi").Value, String)) Then
                        ' Objeto is limited to 49 characters. For example, a 60-character value
                        ' keeps only characters 0 to 48.
                        If .Fields("Objeto_logi").Value.ToString.Length <= 49 Then
                            strObjeto = .Fields("Objeto_logi").Value.ToString
                        Else
                            strObjeto = .Fields("Objeto_logi").Value.ToString.Substring(0, 49)
                        End If
                    Else
                        strObjeto = String.Empty
                    End If

                    strModulo = .Fields("Modulo_logi").Value.ToString.ToUpper()
                    ' Enum.Parse is case-sensitive and the name has been upper-cased, so only
                    ' members with upper-case names match; an unknown name throws
                    ' ArgumentException. For an Integer-based enum, GetHashCode returns the
                    ' numeric value, and that number is what gets inserted.
                    strModNumeric = [Enum].Parse(GetType(GerConfiguracoesUAU.EnumModulos), strModulo).GetHashCode.ToString

                    ' The date is written as MM/dd/yyyy HH:mm:ss whatever the local culture is.
                    sbInsert.Append("INSERT INTO LogInconsistenciaTemp (UsrLogado_logit, NumEmp_logit, Data_logit, NumInc_logit, NativoInc_logit, Origem_logit, Descr_logit, Atividade_logit, Objeto_logit, Computador_logit, SistemaOper_logit, ChaveRegAtual_logit, NumMod_logit, NumVer_logit, SqlServer_logit, BancoTipoProducao_logit) VALUES('" & LiteralSql(.Fields("UsrCad_logi").Value) & "'" & ", " & strNumEmpSite & ", '" & Format(.Fields("DataCad_logi").Value, "MM/dd/yyyy HH:mm:ss") & "'" & ", " & .Fields("NumInc_logi").Value & ", " & .Fields("NativoInc_logi").Value & ", '" & LiteralSql(.Fields("Origem_logi").Value) & "'" & ", '" & LiteralSql(MetodosGerais.TrocarCaracteresEspeciais(.Fields("Descr_logi").Value & "")) & "'" & ", '" & LiteralSql(.Fields("Atividade_logi").Value) & "'" & ", '" & LiteralSql(MetodosGerais.TrocarCaracteresEspeciais(strObjeto & "")) & "'" & ", '" & LiteralSql(.Fields("Computador_logi").Value) & "'" & ", '" & LiteralSql(.Fields("SistemaOper_logi").Value) & "'" & ", '" & LiteralSql(MetodosGerais.TrocarCaracteresEspeciais(.Fields("ChaveRegAtual_logi").Value & "")) & "'" & ", " & strModNumeric & ", '" & LiteralSql(.Fields("NumVer_logi").Value) & "'" & ", '" & LiteralSql(.Fields("SqlServer_logi").Value) & "'" & ", '" & LiteralSql(.Fields("BancoTipoProducao_logi").Value) & "')")
                    .MoveNext()
                End While

                Return sbInsert.ToString
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns Nothing or DBNull into an empty string and doubles each single quote, so the value can
    ''' sit inside a quoted SQL literal. For example, d'agua becomes d''agua.
    ''' </summary>
    Private Shared Function LiteralSql(ByVal valor As Object) As String
        Dim texto As String = If(valor Is Nothing OrElse TypeOf valor Is DBNull, "", Convert.ToString(valor))
        Return texto.Replace("'", "''")
    End Function

    Private Sub GerarPendenciaParaUsrSuporte()
        ' Sends the company number and the ControleDeAtualizacaoAutomatica constant under the
        ' action name GravarPendenciaParaUsrSuporte.
        SuporteNetSite.AtuAutomatica(0).ReceberAtualizacoesDadosUau("GravarPendenciaParaUsrSuporte", strNumEmpSite, "", AcaoEnviarLogInconsistencia.ControleDeAtualizacaoAutomatica)
    End Sub

End Class
End Namespace
