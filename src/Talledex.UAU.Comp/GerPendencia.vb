' Creates, transfers, maintains and deletes pendency records keyed by responsible login, launch
' timestamp and a number per pair, together with their observations, temporary notices, workflow
' step links and recorded answers. Creation locks the pair, takes MAX+1 as the number, inserts,
' links attachments and sends notices and mail to the responsible or to the users they represent.
' Deletion cascades from the dependents to the pendency, either executed at once or returned as
' SQL. Maintenance checks permission, then in one thread transaction updates the pendency and,
' when it closes, advances the workflow, processes answers buffered through SalvarPendencia and
' closes linked occurrences and attendances.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' ComClass exposes the class and its public members to COM clients, while members marked
''' ComVisible(False) stay hidden from them.
''' </summary>
<ComClass()> _
Public Class GerPendencia
    Implements IDisposable
    ' Criada variavel gloabal para gravar os dados da pendencia respondida.
    Dim DadosPendPassoWorkflowPendResposta As List(Of PendenciaPassoWorkflowPendRespostasInfo) = New List(Of PendenciaPassoWorkflowPendRespostasInfo)

#Region "ENUMS"
    ''' <summary>
    ''' Values stored in Status_pen. ConsultarPendenciasUsuarioLogado writes the literal 0 in SQL
    ''' for Pendente. GerenciaManutencaoPendencia treats Resolvida and Cancelada as closing states,
    ''' and every other value re-creates the temporary notice.
    ''' </summary>
    Enum StatusPendencia
        Pendente = 0
        Resolvida = 1
        Suspensa = 2
        Cancelada = 3
    End Enum
#End Region

#Region "METODOS ESPECíFICOS PARA INSERIR, ALTERAR E EXCLUIR"

#Region "INSERIR"
#Region "TRAVAR TABELAS"
    ''' <summary>
    ''' Trava a tabela pendência, no banco de dado, na transaction atual, até que a transação seja encerrada (commit ou rollback)
    ''' </summary>
    ''' <remarks></remarks>
    <System.Runtime.InteropServices.ComVisible(False)> Public Sub TravarTabelaPendencia()
        ' The WHERE 0=1 predicate returns no rows, so the statement exists only for the TABLOCKX
        ' hint. That hint takes an exclusive table lock, which SQL Server holds until the
        ' surrounding transaction commits or rolls back; without an open transaction the lock ends
        ' with the statement. Any existing column would do in the select list.
        Dim strSql As New StringBuilder
        Dim BO As New Repositorio.Pendencia

        Try
            strSql.Append(String.Format("SELECT {0} FROM {1} WITH (TABLOCKX) WHERE 0=1", _
                                        _Pendencia.ColumnNames.Desc_Pen, BO.QuerySource))
            BO.LoadSqlRecordset(strSql.ToString)

        Catch ex As Exception
            ' Throw without an argument rethrows the caught exception with its stack trace. Most
            ' Catch blocks in this class do only this, and the Finally blocks only drop local
            ' references.
            Throw
        Finally
            If strSql IsNot Nothing Then strSql = Nothing
            If BO IsNot Nothing Then BO = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Trava a tabela passoWorkflowPend, no banco de dado, na transaction atual, até que a transação seja encerrada (commit ou rollback)
    ''' </summary>
    ''' <remarks></remarks>
    <System.Runtime.InteropServices.ComVisible(False)> Public Sub TravarTabelaPassoWorkflowPend()
        ' Same table-lock technique as TravarTabelaPendencia, applied to the table that links
        ' workflow steps to pendencies; the selected column only needs to exist.
        Dim strSql As New StringBuilder
        Dim BO As New Repositorio.PassoWorkflowPend

        Try
            strSql.Append(String.Format("SELECT {0} FROM {1} WITH (TABLOCKX) WHERE 0=1", _
                                        _PassoWorkflowPend.ColumnNames.Obs_pwfp, BO.QuerySource))

            BO.LoadSqlRecordset(strSql.ToString)
        Catch ex As Exception
            Throw
        Finally
            If strSql IsNot Nothing Then strSql = Nothing
            If BO IsNot Nothing Then BO = Nothing
        End Try
    End Sub

    ''' <summary>
    '''  Efetua o lock na tabela pendencia com um update simples para manter o lock até o momento do commit da pendência,
    '''  esta solução se deve ao fato do sql server não liberar o lock criado quando somente um select é feito,
    '''  apontando para os outros usuários o seguinte erro : "Cannot read the next page of the data because the cursor has been closed by another user"
    ''' </summary>
    ''' <param name="quemRespondeu"></param>
    ''' <param name="quandoLeu"></param>
    ''' <remarks></remarks>
    Private Sub TravarTabelaPendenciaComUpdateStatus(ByVal quemRespondeu As String, ByVal quandoLeu As DateTime)
        ' Instead of a TABLOCKX select, this UPDATE sets Status_Pen to its own value on every
        ' pendency of the given responsible and launch timestamp. No data changes, but the row
        ' locks it acquires last until commit. GravarPendencia calls it right before
        ' ProximoNumPendencia, so writers for the same pair wait on each other before reading the
        ' current maximum, as long as rows for that pair already exist.
        Dim strSql As New StringBuilder
        Dim BO As New Repositorio.Pendencia
        Dim Params As New Collections.Specialized.ListDictionary
        Try
            With Params
                .Add(_Pendencia.Parameters.QuemR_Pen, quemRespondeu)
                .Add(_Pendencia.Parameters.QdoL_pen, quandoLeu)
            End With

            ' The placeholders come from the Parameters definitions, so the login and timestamp
            ' are bound through the ListDictionary rather than concatenated into the text.
            strSql.Append(String.Format("UPDATE {0} SET {1} = {2} WHERE {3} = {4} AND {5} = {6}", _
                                        BO.QuerySource, _Pendencia.ColumnNames.Status_Pen, _Pendencia.ColumnNames.Status_Pen, _
                                        _Pendencia.ColumnNames.QuemR_Pen, _Pendencia.Parameters.QuemR_Pen.Name, _
                                        _Pendencia.ColumnNames.QdoL_pen, _Pendencia.Parameters.QdoL_pen.Name))

            BO.ExecuteSql(strSql.ToString, Params, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        Finally
            If strSql IsNot Nothing Then strSql = Nothing
            If Params IsNot Nothing Then Params = Nothing
            If BO IsNot Nothing Then BO = Nothing
        End Try
    End Sub

#End Region

#Region "PENDENCIA"

    ''' <summary>
    ''' Retorna o próximo numero de pendencia para o usuário que irá responder a pendência
    ''' </summary>
    ''' <param name="quemRespondeu">Login do usuário que vai responder a pendência</param>
    ''' <param name="quandoLeu">Data em que o usuário vai ler a pendência (possui hora, minuto, segundo e milessegundos)</param>
    Private Function ProximoNumPendencia(ByVal quemRespondeu As String, ByVal quandoLeu As DateTime) As Int16
        Try
            ' Default result for a pair with no pendencies yet: MAX over zero rows yields NULL,
            ' and the IsColumnNull check below then keeps 1.
            ProximoNumPendencia = 1
            Using BO As New Repositorio.Pendencia
                With BO
                    ' Numbers are scoped to the responsible login plus the exact launch timestamp,
                    ' the other two key parts. For a pair whose rows hold 1, 2 and 5 the result is
                    ' 6, so gaps are never reused.
                    .Aggregate.Num_pen.Function = AggregateParameter.Func.Max
                    .Aggregate.Num_pen.Alias = "NewNum"

                    .Where.QuemR_Pen.Value = quemRespondeu
                    .Where.QdoL_pen.Value = quandoLeu
                    .Query.Load("AND")

                    If Not .IsColumnNull("NewNum") Then
                        ' Short.Parse(...) + 1 is computed as Integer and narrowed back to Int16
                        ' on return. A stored maximum of 32767 therefore makes the conversion fail
                        ' with an overflow instead of wrapping around.
                        ProximoNumPendencia = Short.Parse(CStr(.DefaultView.Fields("NewNum").Value)) + 1
                    End If
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna o próximo numero de pendencia para o usuário que irá responder a pendência
    ''' </summary>
    ''' <param name="quemRespondeu">Login do usuário que vai responder a pendência</param>
    ''' <remarks></remarks>
    Private Function ProximoNumPendenciaTemp(ByVal quemRespondeu As String) As Int32
        Try
            ' The temporary-notice counter is scoped only by the recipient login, unlike the
            ' pendency number. A user whose notices hold counters 7 and 9 gets 10, and a user with
            ' none gets 1.
            ProximoNumPendenciaTemp = 1
            Using BO As New Repositorio.PendenTemp
                With BO
                    .Aggregate.Cont_Pent.Function = AggregateParameter.Func.Max
                    .Aggregate.Cont_Pent.Alias = "NewPen"

                    .Where.QuemR_pent.Value = quemRespondeu
                    .Query.Load("AND")

                    If Not .IsColumnNull("NewPen") Then
                        ProximoNumPendenciaTemp = Integer.Parse(CStr(.DefaultView.Fields("NewPen").Value)) + 1
                    End If
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inseri uma nova pendencia 
    ''' </summary>
    ''' <param name="pendInfo">dados do registro de pendencia a ser inserido</param>
    Private Sub InserirPendencia(ByVal pendInfo As PendenciaInfo)
        Try
            Using BO As New Repositorio.Pendencia
                ' Inserts pendInfo as it stands, including the number GravarPendencia assigned.
                ' This wrapper does no locking or numbering of its own.
                BO.Insert(pendInfo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Grava as alterações na pendencia
    ''' </summary>
    ''' <param name="pendInfo">informações para gravar a alteração</param>
    ''' <remarks></remarks>
    Public Sub AlterarPendencia(ByVal pendInfo As PendenciaInfo)
        Try
            Using BO As New Repositorio.Pendencia
                ' Writes the fields of pendInfo to the row identified by its three key parts.
                ' GerenciaManutencaoPendencia calls it first inside its transaction.
                BO.Alter(pendInfo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "PENDENCIA TEMP"
    ''' <summary>
    ''' Thin insert wrapper, used only by InserirAvisoDePendenciaTemporaria once the counter and
    ''' text are set.
    ''' </summary>
    Private Sub InserirPendenciaTemp(ByVal pendTempInfo As PendenTempInfo)
        Try
            Using BO As New Repositorio.PendenTemp
                BO.Insert(pendTempInfo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Creates one temporary notice row for usuarioResponsavel describing pendInfo. Desc_pent
    ''' begins with a marker built from the uppercased responsible login, the launch timestamp to
    ''' the second and the pendency number, and the marker ends at the first ')' in the text.
    ''' Deletion later finds the notice by comparing the text up to that ')' with the same marker.
    ''' For responsible USR1 and number 3 the marker is (#USR1# #&lt;QdoL as MM/dd/yyyy
    ''' HH:mm:ss&gt;#-3).
    ''' </summary>
    Private Sub InserirAvisoDePendenciaTemporaria(ByVal pendInfo As PendenciaInfo, ByVal usuarioResponsavel As String, Optional ByVal tipoRepresenta As Integer = 0, Optional ByVal codRepresentante As String = Nothing, Optional ByVal descrRepresentante As String = Nothing)
        Dim BO As New PendenTempInfo
        Dim sqlData As New StringBuilder
        Try
            ' The counter is per recipient, so each represented user gets their own sequence of
            ' notices.
            BO.Cont_Pent = ProximoNumPendenciaTemp(usuarioResponsavel)
            With sqlData
                ' Append adds no line break, so the sender line follows the marker on the same
                ' first line. The marker's closing parenthesis stays the first ')' of the text
                ' only while the login contains none.
                .Append(String.Format("(#{0}# #{1}#-{2})", pendInfo.QuemR_Pen.ToUpper, pendInfo.QdoL_pen.ToString("MM/dd/yyyy HH:mm:ss"), pendInfo.Num_pen.ToString))
                .AppendLine(String.Format("Remetente : {0}", pendInfo.QuemL_pen.ToUpper))
                .AppendLine(String.Format("Pendência p/: {0}", pendInfo.DtPrev_pen.ToShortDateString()))
                ' The group or department line is added only when both the representative code and
                ' the description are filled, and only for tipoRepresenta 1 or 2.
                If Not String.IsNullOrEmpty(codRepresentante) AndAlso Not String.IsNullOrEmpty(descrRepresentante) Then
                    If tipoRepresenta = 1 Then
                        ' Append is used here too, so the description text follows the group or
                        ' department line on the same line.
                        .Append(String.Format("Para todo o grupo: {0} {1}", codRepresentante, descrRepresentante))
                    ElseIf tipoRepresenta = 2 Then
                        .Append(String.Format("Para todo o departamento: {0} {1}", codRepresentante, descrRepresentante))
                    End If
                End If
                .Append(String.Format("Descrição: {0}", pendInfo.Desc_pen))
            End With
            BO.QuemR_pent = usuarioResponsavel
            BO.DtAviso_pent = pendInfo.DtAviso_pen
            BO.HrAviso_pent = pendInfo.HrAviso_pen
            BO.Desc_pent = sqlData.ToString
            ' Every notice created by this method is stored with Status_pent 1.
            BO.Status_pent = 1
            InserirPendenciaTemp(BO)
        Catch ex As Exception
            Throw
        Finally
            If sqlData IsNot Nothing Then sqlData = Nothing
            If BO IsNot Nothing Then BO = Nothing
        End Try
    End Sub
#End Region

#End Region

#Region "EXCLUIR"
    ''' <summary>
    ''' Efetua a exclusão de uma pendencia pela chave primária
    ''' </summary>
    ''' <param name="numPend">Numero da pendencia</param>
    ''' <param name="quandoLancou">Data e hora de quando a pendencia foi lançada</param>
    ''' <param name="quemResolve">Login do usuário que irá resolver a pendência</param>
    Private Sub ExcluirPendenciaPorChave(ByVal numPend As Int16, ByVal quandoLancou As Date, ByVal quemResolve As String)
        Try
            Using BO As New Repositorio.Pendencia
                ' Passes the three key parts straight to the repository Delete. Observations,
                ' notices and step links are handled separately by
                ' GerarOuExecutarSqlParaExclusaoDePendencia.
                BO.Delete(numPend, quandoLancou, quemResolve)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Efetua a exclusão de uma pendencia pela chave primária, retornando o sql para remover por uma stored procedure com transaction
    ''' </summary>
    ''' <param name="numPend">Numero da pendencia</param>
    ''' <param name="quandoLancou">Data e hora de quando a pendencia foi lançada</param>
    ''' <param name="quemResolve">Login do usuário que irá resolver a pendência</param>
    Public Function GerarSqlParaExcluirPendenciaPorChave(ByVal numPend As Int16, ByVal quandoLancou As Date, ByVal quemResolve As String) As String
        ' Returns a literal DELETE for one pendency so that it can run later inside a caller's
        ' transaction. Single quotes in the login are doubled to keep the literal intact. The
        ' timestamp is written as MM/dd/yyyy HH:mm:ss, month first and without milliseconds. The
        ' number is inserted unquoted.
        Dim sql As New StringBuilder
        Try
            sql.Append(String.Format("DELETE FROM Pendencia WHERE {0} = '{1}' AND {2} = '{3}' AND {4} = {5}", _
                                        _Pendencia.ColumnNames.QuemR_Pen, _
                                        Replace(quemResolve, "'", "''"), _
                                        _Pendencia.ColumnNames.QdoL_pen, _
                                        quandoLancou.ToString("MM/dd/yyyy HH:mm:ss"), _
                                        _Pendencia.ColumnNames.Num_pen, _
                                        numPend.ToString))

            Return sql.ToString
        Catch ex As Exception
            Throw
        Finally
            If sql IsNot Nothing Then sql = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Exclui uma observação da pendencia
    ''' </summary>
    ''' <param name="numPendObs">Numero da observação da pendencia</param>
    ''' <param name="numPend">Numero da pendencia</param>
    ''' <param name="quandoLeu"></param>
    ''' <param name="quemRespondeu"></param>
    ''' <remarks></remarks>
    Private Sub ExcluirObservacaoPendenciaPorChave(ByVal numPendObs As Int32, ByVal numPend As Int16, ByVal quandoLeu As Date, ByVal quemRespondeu As String)
        Try
            Using BO As New Repositorio.PendenciaObs
                ' Delete receives its arguments in the order number, observation number,
                ' timestamp, login, which differs from this method's parameter order.
                BO.Delete(numPend, numPendObs, quandoLeu, quemRespondeu)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui uma observação da pendencia retornando o sql para remover por uma stored procedure com transaction
    ''' </summary>
    ''' <param name="numPendObs">Numero da observação da pendencia</param>
    ''' <param name="numPend">Numero da pendencia</param>
    ''' <param name="quandoLancou"></param>
    ''' <param name="quemResolve"></param>
    ''' <remarks></remarks>
    Public Function GerarSqlParaExcluirObservacaoDaPendencia(ByVal numPend As Int16, ByVal quandoLancou As Date, ByVal quemResolve As String, Optional ByVal numPendObs As Int32 = 0) As String
        ' With numPendObs left at 0, the default, the statement deletes every observation of the
        ' pendency. A nonzero value narrows it to that one observation; for example, 4 appends AND
        ' Num_pdo = 4. GerarOuExecutarSqlParaExclusaoDePendencia relies on the default to clear
        ' all observations before the parent row is deleted.
        Dim sql As New StringBuilder
        Try
            With sql
                .AppendFormat("DELETE FROM PendenciaObs WHERE {0} = '{1}' AND {2} = '{3}' AND {4} = {5}", _
                                _PendenciaObs.ColumnNames.QuemRPen_pdo, Replace(quemResolve, "'", "''"), _
                                _PendenciaObs.ColumnNames.QdoLPen_pdo, quandoLancou.ToString("MM/dd/yyyy HH:mm:ss"),
                                _PendenciaObs.ColumnNames.NumPen_pdo, numPend.ToString)
                If numPendObs <> 0 Then
                    .AppendFormat(" AND {0} = {1}", _PendenciaObs.ColumnNames.Num_pdo, numPendObs.ToString)
                End If
            End With
            GerarSqlParaExcluirObservacaoDaPendencia = sql.ToString
        Catch ex As Exception
            Throw
        Finally
            If sql IsNot Nothing Then sql = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Exclui uma pendencia temporária caso a pendência esta sendo excluída retornando o sql para remover por uma stored procedure com transaction
    ''' </summary>
    ''' <param name="numPend">Numero da pendencia</param>
    ''' <param name="quandoLancou">Data e hora de quando a pendencia foi lançada</param>
    ''' <param name="quemResolve">Login do usuário que irá resolver a pendência</param>
    ''' <remarks></remarks>
    Public Function GerarSqlParaExcluirPendenciaTemporaria(ByVal numPend As Int16, ByVal quandoLancou As Date, ByVal quemResolve As String) As String
        Dim sql As New StringBuilder
        Dim sqlWhere As New StringBuilder

        Try
            ' Rebuilds the marker that InserirAvisoDePendenciaTemporaria writes at the start of
            ' Desc_pent. Here the login is used as given and is not uppercased.
            sqlWhere.Append(String.Format("(#{0}# #{1}#-{2})", _
                                        quemResolve, _
                                        quandoLancou.ToString("MM/dd/yyyy HH:mm:ss"), _
                                        numPend.ToString))

            With sql
                .Append("DELETE FROM PendenTemp WHERE ")
                ' CHARINDEX finds the first ')' and SUBSTRING keeps the text from position 1
                ' through it, which is exactly the marker. A description with no ')' gives
                ' CHARINDEX 0 and an empty prefix, which matches no marker.
                .Append("SUBSTRING(" & _PendenTemp.ColumnNames.Desc_pent & ", 1, CHARINDEX(')'," & _PendenTemp.ColumnNames.Desc_pent & ", 0)) = ")
                ' The marker is quoted as a SQL literal, with any embedded single quotes doubled.
                .Append("'" + Replace(sqlWhere.ToString, "'", "''") + "'")
            End With
            GerarSqlParaExcluirPendenciaTemporaria = sql.ToString
        Catch ex As Exception
            Throw
        Finally
            If sqlWhere IsNot Nothing Then sqlWhere = Nothing
            If sql IsNot Nothing Then sql = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Efetua a exclusão de uma pendencia pela chave primária
    ''' </summary>
    ''' <param name="numPend">Numero da pendencia</param>
    ''' <param name="quemResolve">Login do usuário que irá resolver a pendência</param>
    ''' <param name="quandoLancou">Data em que a pendência foi lançada</param>
    Public Sub ExcluirPendencia(ByVal numPend As Int16, ByVal quemResolve As String, ByVal quandoLancou As Date)
        Try
            ' Runs every deletion statement immediately on the current connection instead of
            ' collecting them.
            GerarOuExecutarSqlParaExclusaoDePendencia(numPend, quemResolve, quandoLancou, True)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GerarSqlParaExclusaoDePendencia(ByVal numPend As Int16, ByVal quemResolve As String, ByVal quandoLancou As Date) As String()
        Try
            ' Collects the same statements without running them, in execution order, for a caller
            ' that runs them in its own stored procedure or transaction.
            Return GerarOuExecutarSqlParaExclusaoDePendencia(numPend, quemResolve, quandoLancou, False)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Efetua a exclusão de uma pendencia pela chave primária retornando o sql para remover por uma stored procedure com transaction
    ''' </summary>
    ''' <param name="numPend">Numero da pendencia</param>
    ''' <param name="quemResolve">Login do usuário que irá resolver a pendência</param>
    ''' <param name="quandoLancou">Data em que a pendência foi lançada</param>
    Private Function GerarOuExecutarSqlParaExclusaoDePendencia(ByVal numPend As Int16, ByVal quemResolve As String, ByVal quandoLancou As Date, Optional ByVal executaSql As Boolean = True) As String()
        ' Shared body of ExcluirPendencia and GerarSqlParaExclusaoDePendencia. For the row found
        ' by the full primary key it produces, in this order: removal of the workflow step link,
        ' deletion of all observations, deletion of the pendency, deletion of its temporary
        ' notices, and the attachment link update. Dependents come before the parent row, and a
        ' caller running the returned array must keep that order. When executaSql is True the
        ' returned array is empty.
        Dim BO As New Repositorio.Pendencia
        Dim listSql As New List(Of String)
        Dim sqlAux As String = String.Empty
        Dim SqlSource As New SqlClientEntity
        Try
            ' A key that matches nothing leaves the view at EOF. The loop is then skipped, nothing
            ' is executed and an empty array is returned.
            BO = ConsultarPendenciaPorChave(numPend, quandoLancou, quemResolve)
            Do Until BO.DefaultView.EOF
                Using gerWork As New GerWorkFlow
                    ' Key values are read from the loaded row, not from the arguments, so every
                    ' generated statement uses the values exactly as stored.
                    sqlAux = gerWork.GerarSqlParaRemoverVinculoPendenciaComPassoWorkFlowPend(BO.DefaultView.Fields("QuemR_Pen").Value,
                                                                                                BO.DefaultView.Fields("QdoL_pen").Value,
                                                                                                BO.DefaultView.Fields("Num_pen").Value)
                    ' Both paths handle the same statement and differ only in executing it or
                    ' collecting it.
                    If executaSql Then
                        SqlSource.ExecuteSql(sqlAux, Nothing, CommandTypeEnum.adCmdText)
                    Else
                        listSql.Add(sqlAux)
                    End If
                End Using
                ' a pendência tem que lembrar a string , quem respondeu, data do lançamento e o número.
                sqlAux = GerarSqlParaExcluirObservacaoDaPendencia(BO.DefaultView.Fields("Num_pen").Value,
                                                 BO.DefaultView.Fields("QdoL_pen").Value,
                                                 BO.DefaultView.Fields("QuemR_Pen").Value)

                If executaSql Then
                    SqlSource.ExecuteSql(sqlAux, Nothing, CommandTypeEnum.adCmdText)
                Else
                    listSql.Add(sqlAux)
                End If

                sqlAux = GerarSqlParaExcluirPendenciaPorChave(BO.DefaultView.Fields("Num_pen").Value,
                                                BO.DefaultView.Fields("QdoL_pen").Value,
                                                BO.DefaultView.Fields("QuemR_Pen").Value)

                If executaSql Then
                    SqlSource.ExecuteSql(sqlAux, Nothing, CommandTypeEnum.adCmdText)
                Else
                    listSql.Add(sqlAux)
                End If

                sqlAux = GerarSqlParaExcluirPendenciaTemporaria(BO.DefaultView.Fields("Num_pen").Value,
                                                   BO.DefaultView.Fields("QdoL_pen").Value,
                                                   BO.DefaultView.Fields("QuemR_Pen").Value)

                If executaSql Then
                    SqlSource.ExecuteSql(sqlAux, Nothing, CommandTypeEnum.adCmdText)
                Else
                    listSql.Add(sqlAux)
                End If

                Using anexo As New GerAnexo
                    If executaSql Then
                        ' Executed mode passes True so the attachment update runs directly.
                        ' Collected mode passes False and receives its SQL, which is added only
                        ' when non-empty.
                        anexo.AtualizarVinculos(GerAnexo.TipoAnexo.Pendencia, BO.DefaultView.Fields("NumDoc_pen").Value, BO.DefaultView.Fields("Empresa_pen").Value, True)
                    Else
                        sqlAux = anexo.AtualizarVinculos(GerAnexo.TipoAnexo.Pendencia, BO.DefaultView.Fields("NumDoc_pen").Value, BO.DefaultView.Fields("Empresa_pen").Value, False)
                        If Not String.IsNullOrEmpty(sqlAux) Then
                            listSql.Add(sqlAux)
                        End If
                    End If
                End Using

                BO.DefaultView.MoveNext()
            Loop

            Return listSql.ToArray

        Catch ex As Exception
            Throw
        Finally
            If BO IsNot Nothing Then BO = Nothing
            If SqlSource IsNot Nothing Then SqlSource = Nothing
        End Try
    End Function

    ''' <summary>
    ''' exclui as pendecias do vinculo do tabela workflow
    ''' </summary>
    ''' <param name="numVincTabWorkFlow">numero do vinculo</param>
    Public Sub ExcluirPendenciaDoVinculo(ByVal numVincTabWorkFlow As Int32)
        Dim BO As New Repositorio.Pendencia
        Try
            ' Loads only the pendencies of the link still in Pendente status; resolved, suspended
            ' and cancelled ones are left in place.
            BO = ConsultarPendenciasAbertasDoVinculo(numVincTabWorkFlow)
            Do Until BO.DefaultView.EOF
                ' Exclui os vinculos e as ocorrencias apenas do workflow utlizando a pendencia
                ExcluirPendencia(BO.DefaultView.Fields("Num_pen").Value, BO.DefaultView.Fields("QuemR_Pen").Value, BO.DefaultView.Fields("QdoL_pen").Value)

                BO.DefaultView.MoveNext()
            Loop
        Catch ex As Exception
            Throw
        Finally
            If BO IsNot Nothing Then BO = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Retorna todas as pendencias abertas (pendentes) referente a um vinculo do tabela workflow
    ''' </summary>
    ''' <param name="numVincTabWorkFlow">numero do vinculo</param>
    ''' <remarks></remarks>
    Private Function ConsultarPendenciasAbertasDoVinculo(ByVal numVincTabWorkFlow As Int32) As Repositorio.Pendencia
        Try
            ConsultarPendenciasAbertasDoVinculo = Nothing
            Using BO As New Repositorio.Pendencia
                With BO
                    ' Adiciona apenas colunas que
                    ' precisamos auxiliar nas exclusões e updates do agendador.
                    ' Isso deixa mais performático.
                    .Query.AddResultColumn(Repositorio._Pendencia.ColumnNames.QuemR_Pen)
                    .Query.AddResultColumn(Repositorio._Pendencia.ColumnNames.QdoL_pen)
                    .Query.AddResultColumn(Repositorio._Pendencia.ColumnNames.Num_pen)
                    .Query.AddResultColumn(Repositorio._Pendencia.ColumnNames.Empresa_pen)
                    .Query.AddResultColumn(Repositorio._Pendencia.ColumnNames.NumDoc_pen)
                    .Query.AddResultColumn(Repositorio._PassoWorkflowPend.ColumnNames.NumVtwf_pwfp)
                    .Query.AddResultColumn(Repositorio._PassoWorkflowPend.ColumnNames.NumPasso_pwfp)
                    ' The inner join on all three key columns restricts the result to pendencies
                    ' linked to some workflow step; the selected columns include the key parts
                    ' that ExcluirPendenciaDoVinculo reads.
                    .Joins.Add("PassoWorkflowPend", JoinParameter.enumJoinType.InnerJoin)
                    .Joins("PassoWorkflowPend").QuemR_Pen.JoinColumn = Repositorio._PassoWorkflowPend.ColumnNames.QuemRPen_pwfp
                    .Joins("PassoWorkflowPend").QdoL_pen.JoinColumn = Repositorio._PassoWorkflowPend.ColumnNames.QdoLPen_pwfp
                    .Joins("PassoWorkflowPend").Num_pen.JoinColumn = Repositorio._PassoWorkflowPend.ColumnNames.NumPen_pwfp

                    .Where.Status_pen.Value = StatusPendencia.Pendente

                    ' The link-number condition belongs to PassoWorkflowPend, so it is built on a
                    ' temporary entity of that table and attached to this query's WHERE, combined
                    ' by AND with the status filter.
                    Using Pend As New Repositorio.PassoWorkflowPend
                        Pend.Where.NumVtwf_pwfp.Value = numVincTabWorkFlow
                        .Query.AddWhereParemeter(Pend.Where.NumVtwf_pwfp)
                    End Using

                    ' ultimo parametro: todos os parametros serao concatenados com o AND
                    .Query.Load("AND")
                End With

                ConsultarPendenciasAbertasDoVinculo = BO
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "CONSULTA"
    ''' <summary>
    ''' Retorna as informações de uma pendencia pela chave primária
    ''' </summary>
    ''' <param name="numPend">Numero da pendencia</param>
    ''' <param name="quandoLancou">Data e hora de quando a pendencia foi lançada</param>
    ''' <param name="quemResolve">Login do usuário que irá resolver a pendência</param>
    ''' <returns>Repositorio.Pendencia</returns>
    ''' <remarks></remarks>
    Public Function ConsultarPendenciaPorChave(ByVal numPend As Int16, ByVal quandoLancou As Date, ByVal quemResolve As String) As Repositorio.Pendencia
        Dim BO As New Repositorio.Pendencia
        Try
            ' Loads by the three key parts; callers check RowCount or EOF to learn whether the
            ' pendency exists. Clearing the local variable in Finally does not affect the
            ' reference already returned.
            BO.LoadByPrimaryKey(numPend, quandoLancou, quemResolve)

            Return BO
        Catch ex As Exception
            Throw
        Finally
            If BO IsNot Nothing Then BO = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Retorna informações de pendencia consultando pelo numero da pendencia
    ''' </summary>
    ''' <param name="NumeroDocumento">Numero da pendencia</param>
    ''' <remarks></remarks>
    Public Function ConsultarPendenciaPorNumeroDocumento(ByVal NumeroDocumento As String) As Repositorio.Pendencia
        Try
            ' Matches NumDoc_pen exactly, so all pendencies sharing one document number are
            ' returned together.
            ConsultarPendenciaPorNumeroDocumento = New Repositorio.Pendencia
            With ConsultarPendenciaPorNumeroDocumento
                .Where.NumDoc_pen.Operator = WhereParameter.Operand.Equal
                .Where.NumDoc_pen.Value = NumeroDocumento

                .Query.Load("AND")
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta todas as pendencias vinculadas ao vinculo do Tabela Workflow
    ''' </summary>
    ''' <param name="numVincTabWorkFlow">Numero de vinculo tabela workflow</param>
    ''' <param name="quemResolve">Login de quem resolve (usuário logado)</param>
    ''' <param name="quandoLancou">Data de quando a pendencia foi lançada (deve-se usar DateTime para passar com a hora minuto segundo e milesegundo)</param>
    ''' <param name="numPend">Número único da pendência</param>
    ''' <remarks></remarks>
    Public Function ConsultarPendencias(ByVal numVincTabWorkFlow As Int32,
                                        Optional ByVal quemResolve As String = Nothing,
                                        Optional ByVal quandoLancou As Date = Nothing,
                                        Optional ByVal numPend As Int16 = Nothing) As UAUrecordset
        ' Builds a parameterized SELECT over Pendencia inner-joined to PassoWorkflowPend, so only
        ' pendencies linked to a step appear. Both tables are read WITH (NOLOCK). A positive link
        ' number adds the NumVtwf_pwfp filter, and the key filter is added only when number, login
        ' and timestamp are all given. AlterarResponsPend passes 0 with the full key, and
        ' GerenciaManutencaoPendencia passes both. Rows are ordered by step number.
        Dim sql As New StringBuilder
        Dim listDic As New Collections.Specialized.ListDictionary
        Try
            If numVincTabWorkFlow > 0 Then
                listDic.Add(_PassoWorkflowPend.Parameters.NumVtwf_pwfp,
                        numVincTabWorkFlow)
            End If

            With sql
                .Append("SELECT DISTINCT ")
                .Append(_Pendencia.ColumnNames.QuemL_pen & ", ")
                .Append(_Pendencia.ColumnNames.Num_pen & ", ")
                .Append(_Pendencia.ColumnNames.QdoL_pen & ", ")
                .Append(_Pendencia.ColumnNames.QuemR_Pen & ", ")
                .Append(_Pendencia.ColumnNames.DtAviso_pen & ", ")
                .Append(_Pendencia.ColumnNames.HrAviso_pen & ", ")
                .Append(_Pendencia.ColumnNames.DtPrev_pen & ", ")
                .Append(_Pendencia.ColumnNames.QdoR_pen & ", ")
                .Append(_PassoWorkflowPend.ColumnNames.NumPasso_pwfp & ", ")
                .Append(_Pendencia.ColumnNames.DataAtivacao_pen & ", ")
                .Append(_Pendencia.ColumnNames.Status_pen & ", ")
                .Append(_PassoWorkflowPend.ColumnNames.Decisao_pwfp & ", ")
                .Append(_Pendencia.ColumnNames.ComEmail_pen & ", ")
                .Append(_Pendencia.ColumnNames.Empresa_pen & ", ")
                .Append(_Pendencia.ColumnNames.NumDoc_pen & ", ")
                .Append(_Pendencia.ColumnNames.CodCateg_pen & ", ")
                .Append(_PassoWorkflowPend.ColumnNames.Identificador_pwfp & ", ")
                .Append(_Pendencia.ColumnNames.Desc_pen & ", ")
                .Append(_Pendencia.ColumnNames.Obs_pen & ", ")
                .Append(_PassoWorkflowPend.ColumnNames.NumVtwf_pwfp & ", ")
                .Append(_PassoWorkflowPend.ColumnNames.VisivelUAUweb_pwfp & ", ")
                .Append(_PassoWorkflowPend.ColumnNames.ObsCliente_pwfp & ", ")

                ' Reposta aggregates the descriptions of the answers recorded for this pendency.
                ' FOR XML PATH('') concatenates ' | ' plus each description, and STUFF(...,2,1,'')
                ' removes the second character, which is the bar of the first separator. Answers A
                ' and B give ' | A | B', returned as '  A | B'.
                .Append("Reposta = STUFF( ")
                .Append(" (SELECT ' | ' + PassoWorkflowPendRespostas.DescrResp_pwpr ")
                .Append("   FROM  PendenciaPassoWorkflowPendRespostas   ")
                .Append("   INNER JOIN PassoWorkflowPendRespostas ON PassoWorkflowPendRespostas.NumResp_pwpr = NumResp_ppwpr ")
                .Append("   AND PassoWorkflowPendRespostas.NumVtwf_pwpr = PendenciaPassoWorkflowPendRespostas.NumVtwf_ppwpr ")
                .Append("   AND PassoWorkflowPendRespostas.NumPasso_pwpr = PendenciaPassoWorkflowPendRespostas.NumPasso_ppwpr")
                .Append("   WHERE PendenciaPassoWorkflowPendRespostas.QuemRPen_ppwpr = Pendencia.QuemR_Pen ")
                .Append("   AND PendenciaPassoWorkflowPendRespostas.QdoLPen_ppwpr = Pendencia .QdoL_pen ")
                .Append("   AND PendenciaPassoWorkflowPendRespostas.NumPen_ppwpr = Pendencia .Num_pen  ")
                .Append("   FOR XML PATH('') ),2, 1, '' ")
                .Append("  ) ")

                .Append("FROM Pendencia WITH (NOLOCK) ")

                .Append("INNER JOIN PassoWorkflowPend WITH (NOLOCK) ON ")
                .Append(_Pendencia.ColumnNames.QuemR_Pen & " = " & _PassoWorkflowPend.ColumnNames.QuemRPen_pwfp & " AND ")
                .Append(_Pendencia.ColumnNames.QdoL_pen & " = " & _PassoWorkflowPend.ColumnNames.QdoLPen_pwfp & " AND ")
                .Append(_Pendencia.ColumnNames.Num_pen & " = " & _PassoWorkflowPend.ColumnNames.NumPen_pwfp & " ")

                .Append("WHERE ")

                If numVincTabWorkFlow > 0 Then
                    .Append(_PassoWorkflowPend.ColumnNames.NumVtwf_pwfp & " = " & _PassoWorkflowPend.Parameters.NumVtwf_pwfp.Name & " ")
                End If

                ' Nothing for a Short is 0 and for a Date is its minimum value, and VB compares an
                ' empty string as equal to Nothing. A zero number, an empty login or a default
                ' date therefore leaves the key filter out entirely.
                If numPend <> Nothing AndAlso quemResolve <> Nothing AndAlso quandoLancou <> Nothing Then
                    With listDic
                        .Add(_Pendencia.Parameters.QuemR_Pen, quemResolve)
                        .Add(_Pendencia.Parameters.QdoL_pen, quandoLancou)
                        .Add(_Pendencia.Parameters.Num_pen, numPend)
                        ' AND is needed only when the link condition was already written after
                        ' WHERE.
                        If numVincTabWorkFlow > 0 Then
                            sql.Append(" AND ")
                        End If
                        sql.Append(_Pendencia.ColumnNames.QuemR_Pen & " = " & _Pendencia.Parameters.QuemR_Pen.Name & " AND ")
                        sql.Append(_Pendencia.ColumnNames.QdoL_pen & " = " & _Pendencia.Parameters.QdoL_pen.Name & " AND ")
                        sql.Append(_Pendencia.ColumnNames.Num_pen & " = " & _Pendencia.Parameters.Num_pen.Name & " ")
                    End With
                End If

                .Append("ORDER BY " & _PassoWorkflowPend.ColumnNames.NumPasso_pwfp)
            End With

            ' The parameters collected in listDic bind to the placeholders written into the text
            ' above.
            Using BO As New Repositorio.Pendencia
                ConsultarPendencias = BO.LoadSqlRecordset(sql.ToString, listDic)
            End Using
        Catch ex As Exception
            Throw
        Finally
            If sql IsNot Nothing Then sql = Nothing
            If listDic IsNot Nothing Then listDic = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Retorna uma lista com as pendencias em aberto do usuário.
    ''' </summary>
    ''' <param name="quemResolve">Login de quem resolve (usuário logado)</param>
    ''' <param name="dtIni">Data inicial para retornar o resultado (pode estar vazia)</param>
    ''' <param name="dtFim">Data final para retornar o resultado (pode estar vazia)</param>
    ''' <remarks></remarks>
    Public Function ConsultarPendenciasUsuarioLogado(ByVal quemResolve As String,
                                                     Optional ByVal dtIni As Date = Nothing,
                                                     Optional ByVal dtFim As Date = Nothing) As UAUADODB.Recordset
        ' Builds the select list, the joins and an Id column through the entity query, takes its
        ' generated SQL, appends a hand-written WHERE, and runs the combined text. The left joins
        ' to PassoWorkflowPend, and from there to Atendimento by link number, keep pendencies that
        ' have no workflow link. Only rows with Status_pen 0 are returned. listDic stays empty,
        ' since every value is inlined with single quotes doubled.
        Dim sql As New StringBuilder
        Dim listDic As New Collections.Specialized.ListDictionary

        Try
            ' Alteração para listar todas as pendencias, independente da data prevista.
            Using BO As New Repositorio.Pendencia
                With BO
                    ' ROW_NUMBER gives Id 1 to the highest Num_pen in the result and counts upward
                    ' from there as Num_pen decreases.
                    .Query.AddResultExpression("ROW_NUMBER()  OVER(ORDER BY Num_pen DESC)", "Id")
                    .Query.AddResultColumn(_Pendencia.ColumnNames.QuemR_Pen)
                    .Query.AddResultColumn(_Pendencia.ColumnNames.QdoL_pen)
                    .Query.AddResultColumn(_Pendencia.ColumnNames.Num_pen)
                    .Query.AddResultColumn(_Pendencia.ColumnNames.Desc_pen)
                    .Query.AddResultColumn(_Pendencia.ColumnNames.QuemL_pen)
                    .Query.AddResultColumn(_Pendencia.ColumnNames.QdoR_pen)
                    .Query.AddResultColumn(_Pendencia.ColumnNames.DtPrev_pen)
                    .Query.AddResultColumn(_Pendencia.ColumnNames.Status_pen)
                    .Query.AddResultColumn(_Pendencia.ColumnNames.ComEmail_pen)
                    .Query.AddResultColumn(_Pendencia.ColumnNames.NumDoc_pen)
                    .Query.AddResultColumn(_Pendencia.ColumnNames.Empresa_pen)
                    .Query.AddResultColumn(_Pendencia.ColumnNames.DtAviso_pen)
                    .Query.AddResultColumn(_Pendencia.ColumnNames.HrAviso_pen)
                    .Query.AddResultColumn(_Pendencia.ColumnNames.CodCateg_pen)
                    .Query.AddResultColumn(_Pendencia.ColumnNames.Obs_pen)
                    .Query.AddResultColumn(_Pendencia.ColumnNames.DataAtivacao_pen)
                    .Query.AddResultColumn(_PassoWorkflowPend.ColumnNames.ComEmail_pwfp)
                    .Query.AddResultColumn(_PassoWorkflowPend.ColumnNames.Decisao_pwfp)
                    .Query.AddResultColumn(_PassoWorkflowPend.ColumnNames.NumPasso_pwfp)
                    .Query.AddResultColumn(_PassoWorkflowPend.ColumnNames.NumPen_pwfp)
                    .Query.AddResultColumn(_PassoWorkflowPend.ColumnNames.NumVtwf_pwfp)
                    .Query.AddResultColumn(_PassoWorkflowPend.ColumnNames.Obs_pwfp)
                    .Query.AddResultColumn(_PassoWorkflowPend.ColumnNames.ObsCliente_pwfp)
                    .Query.AddResultColumn(_PassoWorkflowPend.ColumnNames.QdoLPen_pwfp)
                    .Query.AddResultColumn(_PassoWorkflowPend.ColumnNames.QuemRPen_pwfp)
                    .Query.AddResultColumn(_PassoWorkflowPend.ColumnNames.TempoTermino_pwfp)
                    .Query.AddResultColumn(_PassoWorkflowPend.ColumnNames.UsrResp_pwfp)
                    .Query.AddResultColumn(_PassoWorkflowPend.ColumnNames.VisivelUAUweb_pwfp)
                    .Query.AddResultColumn(_Atendimento.ColumnNames.Num_atd)
                    .Query.AddResultColumn(_PassoWorkflowPend.ColumnNames.Identificador_pwfp)

                    ' Fazendo join com passoWorkFlowPend pegando a coluna Identificador_pwfp 
                    ' para saber o número do grupo (tipo de mov. de lançamento na movimentação(integração app UAUm))
                    .Joins.Add("PassoWorkflowPend", JoinParameter.enumJoinType.LeftJoin)
                    .Joins("PassoWorkflowPend").QuemR_Pen.JoinColumn = Repositorio._PassoWorkflowPend.ColumnNames.QuemRPen_pwfp
                    .Joins("PassoWorkflowPend").QdoL_pen.JoinColumn = Repositorio._PassoWorkflowPend.ColumnNames.QdoLPen_pwfp
                    .Joins("PassoWorkflowPend").Num_pen.JoinColumn = Repositorio._PassoWorkflowPend.ColumnNames.NumPen_pwfp


                    ' Tenho que trazer as pendencias sem VINCULO
                    ' pois beneficiario não tem vinculo com tabWorkflow

                    .Joins.Add("Atendimento",
                                               JoinParameter.enumJoinType.LeftJoin)

                    ' Atendimento is joined through the step's link number, so Num_atd stays NULL
                    ' for pendencies whose step has no attendance and for pendencies with no step.
                    .Joins("Atendimento").AddJoinCondition(
                                                   .Joins("PassoWorkflowPend"),
                                                   _PassoWorkflowPend.Parameters.NumVtwf_pwfp,
                                                   WhereParameter.Operand.Equal).JoinColumn = _Atendimento.ColumnNames.NumVtwf_atd

                    ' The opening parenthesis groups the alternatives for the responsible, so the
                    ' status condition appended at the end applies to all of them.
                    sql.Append(" WHERE (Pendencia.QuemR_Pen = '" + Replace(quemResolve, "'", "''") + "'")

                    ' With a start date, the result is the user's own pendencies whose forecast
                    ' date falls between dtIni at midnight and dtFim at 23:59:59; passing the same
                    ' day for both covers that whole day, and dtFim must be given whenever dtIni
                    ' is. Without a start date, the result is the user's pendencies plus those
                    ' held by the representative of the user's group and of the user's department,
                    ' with no date limit.
                    If dtIni <> Nothing Then
                        sql.Append("AND DtPrev_pen BETWEEN '" + Format(dtIni, "MM/dd/yyyy") + "' AND '" + Format(dtFim, "MM/dd/yyyy 23:59:59") + "' ")
                    Else
                        ' AQUI SE ATENTAR QUANDO A PEND É DE OUTRA PESSOA REPRESENTANTE
                        sql.Append(" OR Pendencia.QuemR_Pen = (")
                        ' Finds the login flagged RepresentaGrupo_usr in the same group as
                        ' quemResolve. The comparison uses '=', so this subquery may return at
                        ' most one login.
                        sql.Append(" SELECT Usuarios.Login_usr FROM Usuarios ")
                        sql.Append(" WHERE Usuarios.Grupo_usr = (SELECT Grupo_usr FROM Usuarios WHERE Login_usr = '" + Replace(quemResolve, "'", "''") + "' ) AND RepresentaGrupo_usr = 1)")

                        sql.Append(" OR Pendencia.QuemR_Pen = (")
                        sql.Append(" SELECT Usuarios.Login_usr FROM Usuarios ")
                        ' Department membership comes from UsrLot, and any department shared with
                        ' quemResolve counts. As with the group, at most one representative login
                        ' may come back.
                        sql.Append(" INNER JOIN UsrLot ON UsrLot.User_ul = Usuarios.Login_usr ")
                        sql.Append(" WHERE UsrLot.Depto_ul IN (SELECT UsrLot.Depto_ul ")
                        sql.Append("                           FROM Usuarios     ")
                        sql.Append("                           INNER JOIN UsrLot ON UsrLot.User_ul = Usuarios.Login_usr")
                        sql.Append("                           WHERE Login_usr = '" + Replace(quemResolve, "'", "''") + "') ")
                        sql.Append("   AND RepresentaDepartamento_usr = 1)")
                    End If
                    ' 0 = Pendente
                    sql.Append(") AND Pendencia.Status_pen = 0 ")

                    ' GenerateSQL produces the SELECT, FROM and joins, and the manual text starts
                    ' with ' WHERE'. The entity query therefore must carry no WHERE parameters of
                    ' its own.
                    Dim sqlFinal As String = .Query.GenerateSQL("AND") + sql.ToString
                    ConsultarPendenciasUsuarioLogado = .LoadSqlRecordset(sqlFinal.ToString, listDic)
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "ALTERAR RESPONSÁVEL E GRAVAR PENDÊNCIA"

    ''' <summary>
    ''' Transfere a pendência para um novo responsável, recriando a pendência e suas observações
    ''' </summary>
    ''' <param name="numPend">Numero da pendencia</param>
    ''' <param name="quemR">Login do responsável atual</param>
    ''' <param name="qdoL">Data e hora de quando a pendencia foi lançada</param>
    ''' <param name="novoResp">Login do novo responsável</param>
    ''' <param name="novoNum">Retorna o numero da nova pendencia</param>
    ''' <remarks></remarks>
    Public Function AlterarResponsPend(ByVal numPend As Integer, ByVal quemR As String, ByVal qdoL As String, ByVal novoResp As String,
                                       Optional ByRef novoNum As Integer = 0,
                                       Optional ByVal complementoDesc As String = "",
                                       Optional ByVal abrirTransaction As Boolean = False,
                                       Optional ByVal reativacao As Boolean = False,
                                       Optional ByVal pendObsReat As PendenciaObsInfo = Nothing) As Boolean
        ' Transfers a pendency by deleting it and recreating it under novoResp. The new row keeps
        ' the same launch timestamp and gets a fresh number for that pair. The method then
        ' repoints the workflow step, copies the observations and appends pendObsReat. With
        ' abrirTransaction True the method owns the thread transaction: a missing pendency rolls
        ' back and returns False, success commits, and an exception rolls back and rethrows. With
        ' False, every write joins whatever transaction the caller holds. novoNum receives the new
        ' number.
        Dim trans As DAL.TransactionMgr
        Dim pend As New Repositorio.Pendencia
        Dim passoPend As New Repositorio.PassoWorkflowPend
        Dim pendInfo As New PendenciaInfo
        Dim pendObsInfo As New PendenciaObsInfo
        Dim pendObs As New Repositorio.PendenciaObs
        Dim enviaEmailExterno As Boolean
        Dim configuracoes As New GerConfiguracoesUAU
        Dim rsPend As New UAUrecordset

        trans = DAL.TransactionMgr.ThreadTransactionMgr
        Try
            If abrirTransaction Then
                trans.BeginTransaction()
            End If

            AlterarResponsPend = False

            ' CShort fails for a number above 32767, and CDate fails for a qdoL string the current
            ' culture cannot read as a date.
            rsPend = ConsultarPendencias(0, quemR, CDate(qdoL), CShort(numPend))
            If rsPend.EOF Then
                If abrirTransaction Then
                    trans.RollbackTransaction()
                End If
                Return False
            End If

            ' Observations are loaded before the delete below removes them, and these loaded rows
            ' are what gets copied later.
            pendObs = ConsultarPendenciaObservacao(CShort(numPend), CDate(qdoL), quemR, False)

            ' Deletes the old pendency and all its dependents immediately, inside the current
            ' transaction if there is one.
            ExcluirPendencia(CShort(numPend), quemR, CDate(qdoL))

            pendInfo.QuemR_Pen = novoResp
            pendInfo.QdoL_pen = CDate(rsPend.Fields("QdoL_pen").Value)
            ' Placeholder value. GravarPendencia overwrites Num_pen with the next number for
            ' novoResp and this timestamp, and the link update and observation copies below read
            ' the number from pendInfo.
            pendInfo.Num_pen = 0
            ' complementoDesc is appended after a space, and Trim removes that space when the
            ' complement is empty.
            pendInfo.Desc_pen = Trim(rsPend.Fields("Desc_pen").Value & " " & complementoDesc)
            pendInfo.QuemL_pen = CStr(rsPend.Fields("QuemL_pen").Value)
            pendInfo.DtPrev_pen = CDate(rsPend.Fields("DtPrev_pen").Value)
            pendInfo.Status_pen = CByte(rsPend.Fields("Status_pen").Value)
            pendInfo.ComEmail_pen = CByte(rsPend.Fields("ComEmail_pen").Value)
            pendInfo.NumDoc_pen = CStr(rsPend.Fields("NumDoc_pen").Value)
            pendInfo.Empresa_pen = CShort(rsPend.Fields("Empresa_pen").Value)
            ' The notice date and hour are reset to the current moment. GravarPendencia later
            ' moves the hour onto 1900-01-01 and strips any time from the date.
            pendInfo.DtAviso_pen = CDate(Format(Date.Now, "dd/MM/yyyy"))
            pendInfo.HrAviso_pen = CDate(Format(Date.Now, "HH:mm"))

            ' Concatenating with an empty string turns a NULL field into empty text, so a NULL or
            ' a blank category both end up as NULL in the new row.
            If rsPend.Fields("CodCateg_pen").Value & "" = "" Then
                pendInfo.SetColumnNull(pendInfo.ColumnNames.CodCateg_pen)
            Else
                pendInfo.CodCateg_pen = CStr(rsPend.Fields("CodCateg_pen").Value)
            End If

            If rsPend.Fields("DataAtivacao_pen").Value & "" = "" Then
                pendInfo.SetColumnNull(pendInfo.ColumnNames.DataAtivacao_pen)
            Else
                pendInfo.DataAtivacao_pen = CDate(rsPend.Fields("DataAtivacao_pen").Value)
            End If

            ' QdoR_pen is always NULL in the recreated pendency, whatever the old row held.
            pendInfo.SetColumnNull(pendInfo.ColumnNames.QdoR_pen)

            ' Equals is case-sensitive, so only the exact configured value Sim enables external
            ' mail here.
            enviaEmailExterno = configuracoes.ConsultarConfigGerais("ConfGeral", "wEnviaEmailExterno", "-1").Equals("Sim")

            ' geraAviso is always True here, so temporary notices are always created. Mail follows
            ' ComEmail_pen, and quemR, the former responsible, appears as the sender.
            GravarPendencia(pendInfo, pendInfo.NumDoc_pen, pendInfo.ComEmail_pen <> 0, True, quemR, enviaEmailExterno, reativacao, pendObsReat)

            ' Atualiza o vinculo do passo do workflow com a nova pendencia
            If rsPend.Fields("NumVtwf_pwfp").Value & "" <> "" Then
                ' Only pendencies linked to a workflow step have NumVtwf_pwfp. The step row is
                ' located by link and step number rather than by the old key, which no longer
                ' exists, and the new key is written into it.
                Dim par As New Collections.Specialized.ListDictionary
                Dim sql As New StringBuilder

                With par
                    .Add(_PassoWorkflowPend.Parameters.QuemRPen_pwfp, pendInfo.QuemR_Pen)
                    .Add(_PassoWorkflowPend.Parameters.QdoLPen_pwfp, pendInfo.QdoL_pen)
                    .Add(_PassoWorkflowPend.Parameters.NumPen_pwfp, pendInfo.Num_pen)
                    .Add(_PassoWorkflowPend.Parameters.NumVtwf_pwfp, rsPend.Fields("NumVtwf_pwfp").Value)
                    .Add(_PassoWorkflowPend.Parameters.NumPasso_pwfp, rsPend.Fields("NumPasso_pwfp").Value)
                End With

                With sql
                    .Append("UPDATE " & passoPend.QuerySource & " SET ")
                    .Append(_PassoWorkflowPend.ColumnNames.QuemRPen_pwfp & " = " & _PassoWorkflowPend.Parameters.QuemRPen_pwfp.Name & ", ")
                    .Append(_PassoWorkflowPend.ColumnNames.QdoLPen_pwfp & " = " & _PassoWorkflowPend.Parameters.QdoLPen_pwfp.Name & ", ")
                    .Append(_PassoWorkflowPend.ColumnNames.NumPen_pwfp & " = " & _PassoWorkflowPend.Parameters.NumPen_pwfp.Name & " ")
                    .Append(" WHERE ")
                    .Append(_PassoWorkflowPend.ColumnNames.NumVtwf_pwfp & " = " & _PassoWorkflowPend.Parameters.NumVtwf_pwfp.Name & " AND ")
                    .Append(_PassoWorkflowPend.ColumnNames.NumPasso_pwfp & " = " & _PassoWorkflowPend.Parameters.NumPasso_pwfp.Name & " ")
                End With

                passoPend.ExecuteSql(sql.ToString, par, CommandTypeEnum.adCmdText)
            End If

            ' Copia as observações para a nova pendencia
            Do Until pendObs.DefaultView.EOF
                ' One info object is reused for every observation, with each field overwritten
                ' before GravarObservPend. Num_pdo is kept, so observation numbering carries over
                ' unchanged to the new pendency. The timestamp is the old QdoLPen_pdo, which
                ' equals the unchanged launch time.
                pendObsInfo.QuemRPen_pdo = novoResp
                pendObsInfo.QdoLPen_pdo = pendObs.QdoLPen_pdo
                pendObsInfo.NumPen_pdo = pendInfo.Num_pen
                pendObsInfo.Obs_pdo = pendObs.Obs_pdo
                pendObsInfo.UsrCad_pdo = pendObs.UsrCad_pdo
                pendObsInfo.DataCad_pdo = pendObs.DataCad_pdo
                pendObsInfo.VisivelUAUweb_pdo = pendObs.VisivelUAUweb_pdo
                pendObsInfo.Tipo_pdo = pendObs.Tipo_pdo
                pendObsInfo.Num_pdo = pendObs.Num_pdo
                GravarObservPend(pendObsInfo)

                pendObs.DefaultView.MoveNext()
            Loop

            ' The reactivation observation is saved after the copies, under the new pendency's
            ' number, as the copies are.
            If pendObsReat IsNot Nothing Then
                ' Only the pendency number is assigned here; the login, timestamp and observation
                ' number of pendObsReat come from the caller.
                pendObsReat.NumPen_pdo = pendInfo.Num_pen
                GravarObservPend(pendObsReat)
            End If

            novoNum = pendInfo.Num_pen
            AlterarResponsPend = True

            If abrirTransaction Then
                trans.CommitTransaction()
            End If
        Catch ex As Exception
            ' Rolls back only when this call opened the transaction; otherwise the caller decides
            ' what happens to it.
            If abrirTransaction Then
                trans.RollbackTransaction()
            End If
            Throw
        Finally
            If pend IsNot Nothing Then pend = Nothing
            If pendInfo IsNot Nothing Then pendInfo = Nothing
            If pendObs IsNot Nothing Then pendObs = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Envia o aviso da pendência por e-mail interno e, se configurado, por e-mail externo
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub EnviarAvisoAtravesDeMailInternoExterno(ByVal pendInfo As PendenciaInfo, ByVal usuarioResponsavel As String, ByVal usuarioLogado As String, ByVal emailExterno As Boolean,
                                                       Optional ByVal tipoRepresenta As Integer = 0,
                                                       Optional ByVal codRepresentante As String = Nothing,
                                                       Optional ByVal descrRepresentante As String = Nothing,
                                                       Optional ByVal reativacao As Boolean = False,
                                                       Optional ByVal pendObsReat As PendenciaObsInfo = Nothing)
        ' Composes one plain-text message and sends it as internal mail to usuarioResponsavel,
        ' from usuarioLogado. When emailExterno is True and the responsible has an e-mail address,
        ' it is also sent as external mail. Names come from the Pessoas record linked to each
        ' login, falling back to the uppercased login. With no representative code and description
        ' the text is a personal notice of a new or reactivated pendency. Otherwise tipoRepresenta
        ' 1 or 2 selects group or department wording, and any other value leaves the headline out.
        Dim mensagem As New StringBuilder
        Dim categoria As New Repositorio.CategoriasDeComentario
        Dim mailInterno As New GerMailInterno
        Dim mailExterno As New GerMailExterno
        Dim mensagemEmail As New EmailMensagem
        Dim usuarios As New GerUsuarios
        Dim emailResponsavel As String
        Dim pessoas As New GerPessoas
        Dim pessoa As Repositorio.Pessoas
        Dim nomeResponsavel, nomeQuemLancou As String
        Dim nomeQuemReativou As String = String.Empty
        Try
            nomeResponsavel = usuarioResponsavel.ToUpper
            pessoa = pessoas.ConsultarPessoasPorLoginUsuario(usuarioResponsavel.ToUpper)
            If pessoa.RowCount > 0 Then
                nomeResponsavel = pessoa.Nome_pes.ToUpper
            End If

            nomeQuemLancou = pendInfo.QuemL_pen.ToUpper
            pessoa = pessoas.ConsultarPessoasPorLoginUsuario(pendInfo.QuemL_pen.ToUpper)
            If pessoa.RowCount > 0 Then
                nomeQuemLancou = pessoa.Nome_pes.ToUpper
            End If

            With mensagem
                If String.IsNullOrEmpty(codRepresentante) AndAlso String.IsNullOrEmpty(descrRepresentante) Then
                    ' reativacao True requires pendObsReat: its Obs_pdo is printed, and its
                    ' QuemRPen_pdo serves as the fallback name.
                    If reativacao Then
                        .AppendLine(String.Format("{0}, você tem uma pendência reativada: {1}{2}", nomeResponsavel, vbCrLf, pendInfo.Desc_pen))
                        ' The name printed as the reactivator comes from the Pessoas record of
                        ' QuemL_pen. pendObsReat is consulted only when that login has no record.
                        pessoa = pessoas.ConsultarPessoasPorLoginUsuario(pendInfo.QuemL_pen.ToUpper)
                        If pessoa.RowCount > 0 Then
                            nomeQuemReativou = pessoa.Nome_pes.ToUpper
                        Else
                            nomeQuemReativou = pendObsReat.QuemRPen_pdo.ToUpper
                        End If
                        .AppendLine("foi reativada por: " & nomeQuemReativou)
                        .AppendLine("Observação de conclusão do responsável: " & pendObsReat.Obs_pdo)
                    Else
                        .AppendLine(String.Format("{0}, você recebeu uma nova pendência: {1}{2}", nomeResponsavel, vbCrLf, pendInfo.Desc_pen))
                    End If
                ElseIf tipoRepresenta = 1 Then
                    .AppendLine(String.Format("{0}, o grupo : {1} {2} recebeu uma nova pendência: {3}", nomeResponsavel, codRepresentante, descrRepresentante, pendInfo.Desc_pen))
                ElseIf tipoRepresenta = 2 Then
                    .AppendLine(String.Format("{0}, o departamento : {1} {2} recebeu uma nova pendência: {3}", nomeResponsavel, codRepresentante, descrRepresentante, pendInfo.Desc_pen))
                End If

                .AppendLine()
                .AppendLine()
                ' QdoL_pen is formatted with the current culture's default date and time pattern.
                .Append(String.Format("Data/Hora de lançamento: {0}{1}Quem lançou : {2}", pendInfo.QdoL_pen, vbCrLf, nomeQuemLancou))

                ' The category line is added only when the pendency has a category code.
                If Not String.IsNullOrEmpty(pendInfo.CodCateg_pen) Then
                    Using gerCateg As New GerCategorias
                        categoria = gerCateg.ConsultarCategoriaDeComentarioPorChave(pendInfo.CodCateg_pen)
                        .AppendLine()
                        .AppendLine()
                        .Append(String.Format("Categoria: {0} {1}", pendInfo.CodCateg_pen, categoria.Desc_cger))
                    End Using
                End If
            End With

            ' The internal mail always goes out, before any external attempt.
            mailInterno.GerarMailInterno(mensagem.ToString, usuarioResponsavel.ToUpper, usuarioLogado, "")

            If emailExterno Then
                emailResponsavel = usuarios.ConsultarUsuarioPorChave(usuarioResponsavel).Email_usr
                If Not String.IsNullOrEmpty(emailResponsavel) Then
                    mensagemEmail.AddDestinatario(emailResponsavel)
                    mensagemEmail.Conteudo = mensagem.ToString
                    mensagemEmail.ConteudoEmHtml = False
                    ' A failure in the external send is caught and reported to usuarioLogado by
                    ' internal mail. It therefore does not abort pendency creation or the
                    ' transaction around it.
                    Try
                        mailExterno.EnviarEmailExterno(mensagemEmail, EmailSmtpServidor.TipoContaEmail.Usuario, usuarioLogado)
                    Catch exEnvio As Exception
                        ' Em caso de falha no envio, avisa o usuário logado por e-mail interno
                        mailInterno.GerarMailInterno(exEnvio.Message, usuarioLogado, usuarioLogado, "")
                    End Try
                End If
            End If
        Catch ex As Exception
            Throw
        Finally
            If mensagem IsNot Nothing Then mensagem = Nothing
            If categoria IsNot Nothing Then categoria = Nothing
            If mailInterno IsNot Nothing Then mailInterno = Nothing
            ' Only pessoas is disposed explicitly; the other helpers are released by clearing
            ' their references.
            pessoas.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Gera o aviso temporário da pendência para o responsável ou para os usuários que ele representa
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GerarAvisoPendenciaParaResponsavel(ByVal pendInfo As PendenciaInfo, ByVal tipoRepresenta As Integer, ByVal usr As Repositorio.Usuarios)
        ' Creates the temporary notices for a new pendency. A tipoRepresenta above 0 means the
        ' responsible represents a group (1) or a department (2). In that case usr holds the
        ' represented users with codRepresenta and descrRepresenta columns, and each user gets a
        ' notice under their own login. An empty or missing usr list then creates no notice at
        ' all. With 0, only the responsible gets a notice.
        Try
            If tipoRepresenta > 0 Then
                If usr IsNot Nothing AndAlso usr.RowCount > 0 Then
                    ' MoveFirst rewinds usr, because GravarPendencia passes the same recordset
                    ' both to this method and to the mail routine.
                    usr.DefaultView.MoveFirst()
                    Do Until usr.DefaultView.EOF
                        InserirAvisoDePendenciaTemporaria(pendInfo, CStr(usr.DefaultView.Fields("Login_usr").Value), tipoRepresenta,
                                                          CStr(usr.DefaultView.Fields("codRepresenta").Value),
                                                          CStr(usr.DefaultView.Fields("descrRepresenta").Value))
                        usr.DefaultView.MoveNext()
                    Loop
                End If
            Else
                InserirAvisoDePendenciaTemporaria(pendInfo, pendInfo.QuemR_Pen)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Envia o aviso da pendência por e-mail para o responsável ou para os usuários que ele representa
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GerarAvisoPendenciaAtravesDeMailInternoExternoParaResponsavel(ByVal pendInfo As PendenciaInfo, ByVal usuarioLogado As String, ByVal tipoRepresenta As Integer, ByVal usr As Repositorio.Usuarios, ByVal emailExterno As Boolean,
                                                                              Optional ByVal reativacao As Boolean = False,
                                                                              Optional ByVal pendObsReat As PendenciaObsInfo = Nothing)
        ' Mail counterpart of GerarAvisoPendenciaParaResponsavel, with the same branching.
        ' Represented users get the group or department wording and never the reactivation text,
        ' which goes only to the responsible.
        Try
            If tipoRepresenta > 0 Then
                If usr IsNot Nothing AndAlso usr.RowCount > 0 Then
                    ' The rewind is needed because GravarPendencia runs the notice routine first,
                    ' and that routine walks this same recordset to EOF.
                    usr.DefaultView.MoveFirst()
                    Do Until usr.DefaultView.EOF
                        EnviarAvisoAtravesDeMailInternoExterno(pendInfo, usr.DefaultView.Fields("Login_usr").Value.ToString.ToUpper, usuarioLogado, emailExterno, tipoRepresenta,
                                                               CStr(usr.DefaultView.Fields("codRepresenta").Value),
                                                               CStr(usr.DefaultView.Fields("descrRepresenta").Value), False, Nothing)
                        usr.DefaultView.MoveNext()
                    Loop
                End If
            Else
                ' The empty representative code and description select the personal wording in
                ' EnviarAvisoAtravesDeMailInternoExterno.
                EnviarAvisoAtravesDeMailInternoExterno(pendInfo, pendInfo.QuemR_Pen.ToUpper, usuarioLogado, emailExterno, 0, "", "", reativacao, pendObsReat)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Envia um e-mail interno avisando a alteração de uma observação da pendência
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub EnviarEmailInternoAlteracaoObsPendencia(ByVal NumPend_pdo As String, ByVal QuemRPend_pdo As String, ByVal QdoLPend_pdo As String, ByVal Num_pdo As String,
                                                       ByVal UsrCad_pdo As String, ByVal UsrAlt_pdo As String, ByVal UsrResp As String, ByVal VlrAntigo As String,
                                                       ByVal Obs_pdo As String, Optional ByVal numAtendimento As String = "")
        ' Builds a fixed layout with the attendance number, the pendency key values, the
        ' observation number, the users who created and changed the observation, and the old and
        ' new text. numAtendimento defaults to empty, which leaves its line blank after the label.
        ' The message is sent as internal mail to UsrResp, with UsrAlt_pdo as the sender.
        Dim mensagem As New StringBuilder
        mensagem.Append("Aviso de alteração de observação de pendências!: ")
        mensagem.AppendLine()
        mensagem.AppendLine()
        mensagem.Append("Atendimento: " & numAtendimento)
        mensagem.AppendLine()
        mensagem.Append("Pendência: " & NumPend_pdo)
        mensagem.AppendLine()
        mensagem.Append("Pendência lançada por: " & QuemRPend_pdo)
        mensagem.AppendLine()
        mensagem.Append("Pendência lançada em: " & QdoLPend_pdo)
        mensagem.AppendLine()
        mensagem.Append("Número obs: " & Num_pdo)
        mensagem.AppendLine()
        mensagem.Append("Usuário cadastrou: " & UsrCad_pdo)
        mensagem.AppendLine()
        mensagem.Append("Usuário alterou: " & UsrAlt_pdo)
        mensagem.AppendLine()
        mensagem.AppendLine()
        mensagem.Append("Descrição:")
        mensagem.AppendLine()
        mensagem.AppendLine()
        mensagem.Append("Valor antigo: " & VlrAntigo)
        mensagem.AppendLine()
        mensagem.AppendLine()
        mensagem.Append("Novo valor: " & Obs_pdo)
        mensagem.AppendLine()

        Dim mailInterno As New GerMailInterno
        mailInterno.GerarMailInterno(mensagem.ToString, UsrResp, UsrAlt_pdo, "")
    End Sub

    ''' <summary>
    ''' Grava uma nova pendência, atualiza os anexos vinculados e gera os avisos para o responsável
    ''' </summary>
    ''' <returns>Numero da pendencia gravada</returns>
    ''' <remarks></remarks>
    Public Function GravarPendencia(ByVal pendInfo As PendenciaInfo, ByVal chaveVinculo As String, ByVal geraEmail As Boolean, ByVal geraAviso As Boolean,
                                    ByVal usuarioLogado As String, ByVal emailExterno As Boolean,
                                    Optional ByVal reativacao As Boolean = False,
                                    Optional ByVal pendObsReat As PendenciaObsInfo = Nothing) As Int16
        ' Creates a pendency unless its key already exists, and returns the number used either
        ' way. The lock update runs before the next number is read, which serializes writers for
        ' the same responsible and timestamp while rows for that pair exist. The number is then
        ' written into pendInfo.Num_pen, where callers such as AlterarResponsPend read it. Only
        ' when the insert happens are attachments linked by chaveVinculo and company,
        ' representation resolved, and notices and mails generated.
        Dim anexo As New GerAnexo
        Dim gerUsr As New GerUsuarios
        Dim gerDepto As New GerDepartamento
        Dim pend As New Repositorio.Pendencia
        Dim usr As New Repositorio.Usuarios
        Dim usrLot As New Repositorio.UsrLot
        Dim numPend As Int16
        Dim tipoRepresenta As Integer
        Try
            TravarTabelaPendenciaComUpdateStatus(pendInfo.QuemR_Pen, pendInfo.QdoL_pen)

            numPend = ProximoNumPendencia(pendInfo.QuemR_Pen, pendInfo.QdoL_pen)
            pendInfo.Num_pen = numPend

            ' If a row with the new key is found, nothing is inserted and no notice or mail is
            ' sent, but the number is still returned.
            pend = ConsultarPendenciaPorChave(numPend, pendInfo.QdoL_pen, pendInfo.QuemR_Pen)

            ' HrAviso_pen keeps only its time part. Any value not already in year 1900 is
            ' rewritten as 1900-01-01 with its hours and minutes and the seconds dropped; for
            ' example, 14:35:20 on any day becomes 1900-01-01 14:35. Year is compared with the
            ' string 1900 through VB's implicit conversion.
            If pendInfo.HrAviso_pen.Year <> "1900" Then
                pendInfo.HrAviso_pen = CDate(pendInfo.HrAviso_pen.ToString("1900-01-01 HH:mm"))
            End If

            ' DtAviso_pen keeps only its date part; a value at 10:15 becomes the same day at
            ' 00:00:00.
            If pendInfo.DtAviso_pen.TimeOfDay <> TimeSpan.Zero Then
                pendInfo.DtAviso_pen = CDate(pendInfo.DtAviso_pen.ToString("yyyy-MM-dd 00:00:00"))
            End If

            If pend.RowCount = 0 Then
                InserirPendencia(pendInfo)
                ' Passes True, the same flag the deletion code uses when it runs the attachment
                ' update immediately.
                anexo.AtualizarVinculos(GerAnexo.TipoAnexo.Pendencia, chaveVinculo, CStr(pendInfo.Empresa_pen), True)

                ' Representation is resolved only when a notice or a mail will be produced.
                ' RepresentaGrupo_usr equal to 1 takes precedence over the department flag. A
                ' department representative gets the active users of the department read from the
                ' first row returned for their login. When neither flag is set, usr keeps the
                ' responsible's own record and tipoRepresenta stays 0.
                If geraAviso Or geraEmail Then
                    tipoRepresenta = 0
                    usr = gerUsr.ConsultarUsuarioPorChave(pendInfo.QuemR_Pen)
                    If usr.RepresentaGrupo_usr = 1 Then
                        tipoRepresenta = 1
                        usr = gerUsr.ConsultarUsuariosDoGrupo(usr.Grupo_usr, GerUsuarios.EnumStatusUsuario.Ativo)
                    ElseIf usr.RepresentaDepartamento_usr Then
                        tipoRepresenta = 2
                        usrLot = gerDepto.ConsultaDepartamentosPorUsuario(usr.Login_usr)
                        usr = gerUsr.ConsultarUsuariosDoDepartamento(CStr(usrLot.DefaultView.Fields("Cod_cad").Value), GerUsuarios.EnumStatusUsuario.Ativo)
                    End If
                End If

                ' Notices are created before mails, and both use usr; the mail routine rewinds it
                ' before reading.
                If geraAviso Then
                    GerarAvisoPendenciaParaResponsavel(pendInfo, tipoRepresenta, usr)
                End If

                If geraEmail Then
                    GerarAvisoPendenciaAtravesDeMailInternoExternoParaResponsavel(pendInfo, usuarioLogado, tipoRepresenta, usr, emailExterno, reativacao, pendObsReat)
                End If
            End If

            GravarPendencia = numPend
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "PENDENCIA OBS"

#Region "INSERIR"

    ''' <summary>
    ''' Grava uma observação para a penencia
    ''' </summary>
    ''' <param name="pendObsInfo">Informações para realizar a inserção</param>
    Public Sub GravarObservPend(ByVal pendObsInfo As PendenciaObsInfo)
        ' Inserts the observation exactly as supplied, with Num_pdo taken as given.
        ' ProximoObsPendencia and BuscarNumPedObservacao both compute MAX+1 for it, and
        ' AlterarResponsPend copies the old value.
        Dim BO As New Repositorio.PendenciaObs
        Try
            BO.Insert(pendObsInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Grava as alterações da Observação
    ''' </summary>
    ''' <param name="pendObsInfo">infomrações para gravar a alteração</param>
    Public Sub AlterarObservPend(ByVal pendObsInfo As PendenciaObsInfo)
        ' Writes the supplied observation over the stored row with the same key.
        Dim BO As New Repositorio.PendenciaObs

        Try
            BO.Alter(pendObsInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "EXCLUIR"
    ''' <summary>
    ''' Exclui uma observação da pendencia
    ''' </summary>
    ''' <param name="pendObsInfo">Informações para realizar a exclusão</param>
    Public Sub ExcluirObservPend(ByVal pendObsInfo As PendenciaObsInfo)
        ' Removes the observation identified by the key fields of pendObsInfo.
        Dim BO As New Repositorio.PendenciaObs
        Try
            BO.Delete(pendObsInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "CONSULTAR"

    ''' <summary>
    ''' Consulta em que as observações da pendencia são exibidos (caso exista)
    ''' </summary>
    ''' <param name="numeroPendencia">Número da pendência a qual deve-se ver as observações</param>
    ''' <param name="dataQuandoLancou">Quando a pendência foi lançada</param>
    ''' <param name="usuarioResolve">Login do usuario logado (Quem resolve)</param>
    Public Function ConsultarPendenciaObservacao(ByVal numeroPendencia As Int16, ByVal dataQuandoLancou As Date, ByVal usuarioResolve As String, Optional ByVal blnSomenteVisivelCliente As Boolean = False) As Repositorio.PendenciaObs
        ' Loads every observation of the pendency key. With blnSomenteVisivelCliente, the rows are
        ' then narrowed to VisivelUAUweb_pdo = 1 by the entity Filter rather than by the database
        ' query. AlterarResponsPend passes False so that all observations are copied.
        Dim BO As New Repositorio.PendenciaObs
        Try
            With BO
                .Where.NumPen_pdo.Value = numeroPendencia
                .Where.QdoLPen_pdo.Value = dataQuandoLancou
                .Where.QuemRPen_pdo.Value = usuarioResolve
                .Query.Load("AND")
                If blnSomenteVisivelCliente = True Then
                    .Filter = _PendenciaObs.ColumnNames.VisivelUAUweb_pdo + " = 1"
                End If
                Return BO
            End With
        Catch ex As Exception
            Throw
        Finally
            If BO IsNot Nothing Then BO = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Retorna o próximo numero da observação da pendencia
    ''' </summary>
    ''' <param name="numPend">Numero da pendencia</param>
    ''' <param name="quemR">Login de quem irá resolver a pendencia</param>
    ''' <param name="dataQuandoLancou">Data e Hora de quando a pendencia foi lançada</param>
    ''' <remarks></remarks>
    Public Function BuscarNumPedObservacao(ByVal numPend As Int16, ByVal quemR As String, ByVal dataQuandoLancou As DateTime) As Int16
        ' Returns MAX(Num_pdo) plus one over the pendency's observations, so observations 1 to 3
        ' give 4. With no observations the MAX is NULL, which concatenates to empty text, and the
        ' method returns 1.
        Dim BO As New Repositorio.PendenciaObs
        Try
            BO.Query.AddResultColumn("MAX(" & _PendenciaObs.ColumnNames.Num_pdo & ")", "NewNum")

            BO.Where.QuemRPen_pdo.Value = quemR
            BO.Where.QdoLPen_pdo.Value = dataQuandoLancou
            BO.Where.NumPen_pdo.Value = numPend

            BO.Query.Load("AND")

            If BO.DefaultView.Fields("NewNum").Value & "" = "" Then
                Return 1
            Else
                Return BO.DefaultView.Fields("NewNum").Value + 1
            End If
        Catch ex As Exception
            Throw
        Finally
            If BO IsNot Nothing Then BO = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Consulta a resposta do passo do workflow pela chave primaria
    ''' </summary>
    ''' <param name="responsavel"></param>
    ''' <param name="qdoL"></param>
    ''' <param name="numPend"></param>
    ''' <param name="tipoResp"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarRespostaPassoWorkflow(ByVal responsavel As String, ByVal qdoL As Date, ByVal numPend As Integer, ByVal tipoResp As Byte) As Repositorio.Pendencia
        Try
            ' Loads the pendency together with its workflow step, the step's answers of type
            ' tipoResp and each answer's category description, ordered by answer description. The
            ' step join is inner, so a pendency without a step returns no rows. Answers are joined
            ' by link and step number, and categories by code.
            Dim pend As New Repositorio.Pendencia
            Dim pendRespostas As New Repositorio.PassoWorkflowPendRespostas

            pend.Joins.Add("PassoWorkflowPend", JoinParameter.enumJoinType.InnerJoin)
            pend.Joins("PassoWorkflowPend").QuemR_Pen.JoinColumn = Repositorio._PassoWorkflowPend.ColumnNames.QuemRPen_pwfp
            pend.Joins("PassoWorkflowPend").QdoL_pen.JoinColumn = Repositorio._PassoWorkflowPend.ColumnNames.QdoLPen_pwfp
            pend.Joins("PassoWorkflowPend").Num_pen.JoinColumn = Repositorio._PassoWorkflowPend.ColumnNames.NumPen_pwfp

            pend.Joins.Add("PassoWorkflowPendRespostas", JoinParameter.enumJoinType.LeftJoin)
            pend.Joins("PassoWorkflowPendRespostas").AddJoinCondition(pend.Joins("PassoWorkflowPend"), _PassoWorkflowPend.Parameters.NumVtwf_pwfp, WhereParameter.Operand.Equal).JoinColumn = _PassoWorkflowPendRespostas.ColumnNames.NumVtwf_pwpr
            pend.Joins("PassoWorkflowPendRespostas").AddJoinCondition(pend.Joins("PassoWorkflowPend"), _PassoWorkflowPend.Parameters.NumPasso_pwfp, WhereParameter.Operand.Equal).JoinColumn = _PassoWorkflowPendRespostas.ColumnNames.NumPasso_pwpr

            ' Adicionado o Left Join para puxar a descrição da categoria

            pend.Joins.Add("CategoriasDeComentario", JoinParameter.enumJoinType.LeftJoin)
            pend.Joins("CategoriasDeComentario").AddJoinCondition(pend.Joins("PassoWorkflowPendRespostas"), _PassoWorkflowPendRespostas.Parameters.CadCateg_pwpr, WhereParameter.Operand.Equal).JoinColumn = Repositorio._CategoriasDeComentario.ColumnNames.Codigo_cger
            pend.Joins("CategoriasDeComentario").AddJoinCondition(pend.Joins("PassoWorkflowPendRespostas"), _PassoWorkflowPendRespostas.Parameters.CadCateg_pwpr, WhereParameter.Operand.Equal).JoinColumn = Repositorio._CategoriasDeComentario.ColumnNames.Codigo_cger

            pend.Query.Joins("PassoWorkflowPendRespostas").AddResultColumnFromJoinedTable(_PassoWorkflowPendRespostas.ColumnNames.NumResp_pwpr)
            pend.Query.Joins("PassoWorkflowPendRespostas").AddResultColumnFromJoinedTable(_PassoWorkflowPendRespostas.ColumnNames.NumVtwf_pwpr)
            pend.Query.Joins("PassoWorkflowPendRespostas").AddResultColumnFromJoinedTable(_PassoWorkflowPendRespostas.ColumnNames.NumPasso_pwpr)
            pend.Query.Joins("PassoWorkflowPendRespostas").AddResultColumnFromJoinedTable(_PassoWorkflowPendRespostas.ColumnNames.TipoResp_pwpr)
            pend.Query.Joins("PassoWorkflowPendRespostas").AddResultColumnFromJoinedTable(_PassoWorkflowPendRespostas.ColumnNames.DescrResp_pwpr)
            pend.Query.Joins("PassoWorkflowPendRespostas").AddResultColumnFromJoinedTable(_PassoWorkflowPendRespostas.ColumnNames.CadCateg_pwpr)
            pend.Query.Joins("PassoWorkflowPendRespostas").AddResultColumnFromJoinedTable(_PassoWorkflowPendRespostas.ColumnNames.CategVinculada_pwpr)

            pend.Query.Joins("CategoriasDeComentario").AddResultColumnFromJoinedTable(_CategoriasDeComentario.ColumnNames.Desc_cger)

            pend.Where.QuemR_Pen.Value = responsavel
            pend.Where.QdoL_pen.Value = Date.Parse(CStr(qdoL))
            pend.Where.Num_pen.Value = numPend

            pendRespostas.Where.TipoResp_pwpr.Operator = WhereParameter.Operand.Equal
            pendRespostas.Where.TipoResp_pwpr.Value = tipoResp

            pend.Query.AddWhereParemeter(pendRespostas.Where.TipoResp_pwpr)
            pend.Query.AddOrderBy(_PassoWorkflowPendRespostas.ColumnNames.DescrResp_pwpr, WhereParameter.Dir.ASC)
            pend.Query.Load("AND")

            Return pend

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Verifica se já foi preenchida a Obs Conclusão
    ''' </summary>
    ''' <param name="quemResolve"></param>
    ''' <param name="qdoL"></param>
    ''' <param name="numPend"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PendPoussuiObsConclusao(ByVal quemResolve As String, ByVal qdoL As Date, ByVal numPend As Integer) As Boolean
        ' Tipo_pdo 2 marks a conclusion observation, and any such row for the key makes the result
        ' True. GerenciaManutencaoPendencia uses this check to decide whether
        ' GravaUltimaObsConcluida must promote one.
        Dim BO As New Repositorio.PendenciaObs
        Try
            BO.Where.QuemRPen_pdo.Value = quemResolve
            BO.Where.QdoLPen_pdo.Value = qdoL
            BO.Where.NumPen_pdo.Value = numPend
            BO.Where.Tipo_pdo.Value = 2

            BO.Query.AddOrderBy(_PendenciaObs.ColumnNames.DataCad_pdo, WhereParameter.Dir.DESC)

            BO.Query.Load("AND")

            Return Not BO.DefaultView.EOF
        Catch ex As Exception
            Throw
        Finally
            If BO IsNot Nothing Then BO = Nothing
        End Try
    End Function

    Public Function ConsultaPendObsConclusao(ByVal quemResolve As String, ByVal qdoL As Date, ByVal numPend As Integer) As Repositorio.PendenciaObsInfo
        ' Loads the conclusion observations (Tipo_pdo 2) of the key and returns them through
        ' GetInfoData. In the closing mail it is read right after GravaUltimaObsConcluida has had
        ' the chance to mark one.
        Dim BO As New Repositorio.PendenciaObs
        Try
            BO.Where.QuemRPen_pdo.Value = quemResolve
            BO.Where.QdoLPen_pdo.Value = qdoL
            BO.Where.NumPen_pdo.Value = numPend
            BO.Where.Tipo_pdo.Value = 2

            BO.Query.Load("AND")

            Return BO.GetInfoData
        Catch ex As Exception
            Throw
        Finally
            If BO IsNot Nothing Then BO = Nothing
        End Try
    End Function

    Public Function GravaUltimaObsConcluida(ByVal pendInfo As PendenciaInfo) As Boolean
        ' Promotes the most recently created normal observation of the pendency (Tipo_pdo 0,
        ' newest DataCad_pdo) to conclusion type 2. With observation 1 (type 0, older) and
        ' observation 2 (type 0, newer), only 2 becomes type 2. The same three key parameters
        ' serve both the outer UPDATE and the subquery. With no type 0 observation nothing
        ' changes, and True is still returned.
        Dim BO As New Repositorio.PendenciaObs
        Dim par As New Collections.Specialized.ListDictionary
        Dim sql As New StringBuilder
        Try
            With par
                .Add(_PendenciaObs.Parameters.QuemRPen_pdo, pendInfo.QuemR_Pen)
                .Add(_PendenciaObs.Parameters.QdoLPen_pdo, pendInfo.QdoL_pen)
                .Add(_PendenciaObs.Parameters.NumPen_pdo, pendInfo.Num_pen)
                .Add(_PendenciaObs.Parameters.Tipo_pdo, 2)
            End With

            With sql
                .Append("UPDATE " & BO.QuerySource & " SET ")
                .Append(_PendenciaObs.ColumnNames.Tipo_pdo & " = " & _PendenciaObs.Parameters.Tipo_pdo.Name & " ")
                .Append(" WHERE ")
                .Append(_PendenciaObs.ColumnNames.QuemRPen_pdo & " = " & _PendenciaObs.Parameters.QuemRPen_pdo.Name & " AND ")
                .Append(_PendenciaObs.ColumnNames.QdoLPen_pdo & " = " & _PendenciaObs.Parameters.QdoLPen_pdo.Name & " AND ")
                .Append(_PendenciaObs.ColumnNames.NumPen_pdo & " = " & _PendenciaObs.Parameters.NumPen_pdo.Name & " AND ")
                .Append(_PendenciaObs.ColumnNames.Num_pdo & " IN " & "(SELECT TOP 1 Num_pdo FROM PendenciaObs ")
                .Append(" WHERE ")
                .Append(_PendenciaObs.ColumnNames.QuemRPen_pdo & " = " & _PendenciaObs.Parameters.QuemRPen_pdo.Name & " AND ")
                .Append(_PendenciaObs.ColumnNames.QdoLPen_pdo & " = " & _PendenciaObs.Parameters.QdoLPen_pdo.Name & " AND ")
                .Append(_PendenciaObs.ColumnNames.NumPen_pdo & " = " & _PendenciaObs.Parameters.NumPen_pdo.Name & " AND ")
                .Append(_PendenciaObs.ColumnNames.Tipo_pdo & " = " & " 0 ")
                .Append("ORDER BY " & _PendenciaObs.ColumnNames.DataCad_pdo & " DESC)")
            End With
            BO.ExecuteSql(sql.ToString, par, CommandTypeEnum.adCmdText)
            Return True
        Catch ex As Exception
            Throw
        Finally
            If BO IsNot Nothing Then BO = Nothing
        End Try
    End Function

#End Region

#End Region

#Region "VINCULO TABELA WORKFLOW"

    ''' <summary>
    ''' Consulta o vinculo tabela workflow
    ''' </summary>
    ''' <param name="numVinc">numero do vinculo </param>
    ''' <param name="numWorkflow">numero do workflow </param>
    ''' <param name="codCateg">numero do codigo da categoria </param>
    ''' <remarks></remarks>
    Public Function ConsultarPassoWorkflowResposta(ByVal numVinc As Int64, ByVal numWorkflow As Int64, ByVal codCateg As String) As Repositorio.PassoWorkflowRespostas
        ' Filters step answers by the linked category code, and by link and workflow number
        ' through parameters built on a WorkFlow entity, all combined with AND.
        Dim BO As New Repositorio.PassoWorkflowRespostas
        Dim BOWorkflow As New Repositorio.WorkFlow
        Try
            With BO
                .Joins.Add("PassoWorkflow", JoinParameter.enumJoinType.InnerJoin)
                .Joins("PassoWorkflow").NumVcwf_pwr.JoinColumn = Repositorio._PassoWorkflow.ColumnNames.NumVcwf_pwf
                .Joins("PassoWorkflow").NumWorkflow_pwr.JoinColumn = Repositorio._PassoWorkflow.ColumnNames.NumWorkflow_pwf
                .Joins("PassoWorkflow").NumPasso_pwr.JoinColumn = Repositorio._PassoWorkflow.ColumnNames.NumPasso_pwf
                .Joins.Add("PassoWorkflow", JoinParameter.enumJoinType.InnerJoin)
                .Joins("PassoWorkflow").AddJoinCondition(.Joins("WorkFlow"),
                                                         _WorkFlow.Parameters.NumVcwf_Wkf, WhereParameter.Operand.Equal).JoinColumn =
                                                         Repositorio._PassoWorkflow.ColumnNames.NumVcwf_pwf

                .Joins("PassoWorkflow").AddJoinCondition(.Joins("WorkFlow"),
                                                         _WorkFlow.Parameters.NumWorkflow_wkf, WhereParameter.Operand.Equal).JoinColumn =
                                                         Repositorio._PassoWorkflow.ColumnNames.NumWorkflow_pwf
                .Where.CategVinculada_pwr.Value = codCateg
                BOWorkflow.Where.NumVcwf_Wkf.Operator = WhereParameter.Operand.Equal
                BOWorkflow.Where.NumVcwf_Wkf.Value = numVinc
                .Query.AddWhereParemeter(BOWorkflow.Where.NumVcwf_Wkf)
                BOWorkflow.Where.NumWorkflow_wkf.Operator = WhereParameter.Operand.Equal
                BOWorkflow.Where.NumWorkflow_wkf.Value = numWorkflow
                .Query.AddWhereParemeter(BOWorkflow.Where.NumWorkflow_wkf)
                .Query.AddOrderBy(_PassoWorkflowPendRespostas.ColumnNames.DescrResp_pwpr, WhereParameter.Dir.ASC)

                .Query.Load("AND")
                Return BO
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function



#End Region

#Region "PASSO WORKFLOW PEND RESPOSTAS"

    ''' <summary>
    ''' Consulta o vinculo entre as respostas de passo, passo, workflow e tabela workflow
    ''' </summary>
    ''' <param name="numVinc">numVinc tabela workflow</param>
    ''' <param name="numWorkflow">numero do workflow</param>
    ''' <param name="NumResposta">Numero da resposta passo workflow</param>
    Public Function ConsutarPassoWorkflowPendRespostaPorChave(ByVal numVinc As Int64, ByVal numWorkflow As Int64, ByVal NumResposta As Integer, ByVal tipoResposta As Byte) As Repositorio.PassoWorkflowPendRespostas
        ' The second argument is compared with NumPasso_pwpr, the step number, and
        ' GerenciaManutencaoPendencia passes NumPasso_ppwpr in that position. All four values are
        ' combined with AND.
        Dim BO As New Repositorio.PassoWorkflowPendRespostas

        Try
            BO.Where.NumVtwf_pwpr.Value = numVinc
            BO.Where.NumPasso_pwpr.Value = numWorkflow
            BO.Where.NumResp_pwpr.Value = NumResposta
            BO.Where.TipoResp_pwpr.Value = tipoResposta

            BO.Query.Load("AND")

            Return BO
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#End Region

#Region "GERENCIAMENTO DE MANUTENçãO DE PENDENCIA"

    ''' <summary>
    ''' Verifica se as pendências tem permissão de alteração e gera todos os processos de atualização automáticos de acordo com o status da pendência.
    ''' </summary>
    ''' <param name="pendInfo">informações para gravar a alteração</param>
    ''' <remarks></remarks>
    Public Sub GerenciaManutencaoPendencia(ByVal pendInfo As PendenciaInfo, ByVal pendObsInfo As PendenciaObsInfo)

        ' Validação de permissão do usuário
        Dim gerPermissao As New GerPermissoes
        Dim validaPermissao As New Seguranca.ValidadePermissao

        Try
            ' The GEPENDEN permission for Alteracao is checked for the responsible login in
            ' pendInfo. If it is missing, a validation exception carrying the returned message is
            ' thrown before any transaction starts.
            validaPermissao = gerPermissao.UsuarioPossuiPermissao(pendInfo.QuemR_Pen, "GEPENDEN", EnumPermissaoUAU.Alteracao)

            If Not validaPermissao.TemPermissao Then
                Throw New ExceptionValidacaoUAU(validaPermissao.MensValidacao)
            End If
        Catch ex As Exception
            Throw
        Finally
            gerPermissao = Nothing
            validaPermissao = Nothing
        End Try

        ' Everything below runs in one thread transaction. First the pendency is altered and its
        ' temporary notices are deleted. For Resolvida or Cancelada the closing path follows:
        ' observation, conclusion mark, mail to the launcher, workflow advance, buffered answers,
        ' then the occurrence and attendance update. Any other status gets a fresh temporary
        ' notice. Any exception rolls back all database writes and is rethrown.
        Dim trans As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr

        Try
            trans.BeginTransaction()

            AlterarPendencia(pendInfo)
            Dim pendTemp As New Repositorio.PendenTemp

            ' Uses the same marker match as GerarSqlParaExcluirPendenciaTemporaria. Since the
            ' marker carries the responsible's login and not the recipient's, this removes the
            ' notices of this pendency for every recipient, represented users included.
            Dim Sql As String = "DELETE FROM " & pendTemp.QuerySource & " WHERE (((substring(Desc_pent,1,charindex(')',Desc_pent,0)))= '(#" & Replace(pendInfo.QuemR_Pen, "'", "''") & "# #" & Format(pendInfo.QdoL_pen, "MM/dd/yyyy HH:mm:ss") & "#-" & CStr(pendInfo.Num_pen) & ")'))"
            pendTemp.ExecuteSql(Sql, Nothing, CommandTypeEnum.adCmdText, 0)

            Select Case pendInfo.Status_pen
                Case StatusPendencia.Resolvida, StatusPendencia.Cancelada
                    ' The closing observation is stored only when its text is not NULL.
                    If Not pendObsInfo.IsColumnNull(pendObsInfo.ColumnNames.Obs_pdo) Then
                        GravarObservPend(pendObsInfo)
                    End If
                    ' If no conclusion observation exists yet, the newest normal one is promoted,
                    ' so the mail below can quote a conclusion text.
                    If Not PendPoussuiObsConclusao(pendInfo.QuemR_Pen, pendInfo.QdoL_pen, pendInfo.Num_pen) Then
                        GravaUltimaObsConcluida(pendInfo)
                    End If
                    ' The mail goes to QuemL_pen, the launcher, with QuemR_Pen as sender. Names
                    ' fall back to the logins when no Pessoas record is linked.
                    If pendInfo.ComEmail_pen <> 0 Then
                        Dim pessoaNomeQuemL As String
                        Dim pessoaNomeQuemR As String
                        Dim pess As New GerPessoas
                        pessoaNomeQuemL = pendInfo.QuemL_pen.ToUpper

                        Dim confirmaQuemLancou = pess.ConsultarPessoasPorLoginUsuario(pendInfo.QuemL_pen.ToUpper)
                        If confirmaQuemLancou.RowCount > 0 Then
                            pessoaNomeQuemL = confirmaQuemLancou.Nome_pes.ToUpper
                        End If

                        pessoaNomeQuemR = pendInfo.QuemR_Pen
                        Dim confirmaQuemResolve = pess.ConsultarPessoasPorLoginUsuario(pendInfo.QuemR_Pen)
                        If confirmaQuemResolve.RowCount > 0 Then
                            pessoaNomeQuemR = confirmaQuemResolve.Nome_pes.ToUpper
                        End If
                        ' Enviar e-mail interno 
                        Dim MailInterno As StringBuilder = New StringBuilder
                        MailInterno.Clear()
                        MailInterno.AppendLine("Caro(a) " + pessoaNomeQuemL + ", a pendência :")
                        MailInterno.AppendLine(pendInfo.Desc_pen)
                        ' IIf picks the word by status. Since only Resolvida or Cancelada reach
                        ' this point, anything other than Resolvida reads as cancelled.
                        MailInterno.AppendLine("foi " & IIf(pendInfo.Status_pen = StatusPendencia.Resolvida, "resolvida", "cancelada") & " em: " & Date.Now.ToLongDateString & ", pelo(a) usuário(a) " & pessoaNomeQuemR)

                        MailInterno.AppendLine("Observação de conclusão do responsável:")
                        ' Read after the promotion above; the loaded conclusion observation
                        ' supplies the quoted text.
                        MailInterno.AppendLine(ConsultaPendObsConclusao(pendInfo.QuemR_Pen, pendInfo.QdoL_pen, pendInfo.Num_pen).Obs_pdo)

                        Dim gerMailInt As New GerMailInterno()
                        gerMailInt.GerarMailInterno(MailInterno.ToString, pendInfo.QuemL_pen, pendInfo.QuemR_Pen, "")

                        Dim CONF_EMAIL As New GerConfiguracoesUAU
                        Dim EMAIL_RESPONSAVEL As String
                        ' ToUpper makes this check accept any casing of Sim, unlike the exact
                        ' Equals used in AlterarResponsPend and GerarPendenciaDeRetorno. No try
                        ' block surrounds this external send, so a failure rolls back the whole
                        ' maintenance.
                        If CONF_EMAIL.ConsultarConfigGerais("ConfGeral", "wEnviaEmailExterno", "-1").ToUpper = "SIM" Then
                            Using gerUsr As New GerUsuarios
                                EMAIL_RESPONSAVEL = gerUsr.ConsultarUsuarioPorChave(pendInfo.QuemL_pen).Email_usr
                            End Using

                            If EMAIL_RESPONSAVEL <> "" Then
                                Dim mensagemEmail As New EmailMensagem
                                mensagemEmail.AddDestinatario(EMAIL_RESPONSAVEL)
                                mensagemEmail.ConteudoEmHtml = False
                                mensagemEmail.Conteudo = MailInterno.ToString
                                Using mailExterno As New GerMailExterno
                                    mailExterno.EnviarEmailExterno(mensagemEmail, EmailSmtpServidor.TipoContaEmail.Usuario, pendInfo.QuemR_Pen)
                                End Using
                            End If
                        End If
                    End If

                    ' Runs before AtualizarDadosOcorEAtendimentoVinculados, whose closing decision
                    ' depends on whether any active pendency remains in the workflow after this
                    ' step.
                    Using gerWork As New GerWorkFlow
                        ' Obs: O próximo passo também atualiza o número de pendências ativas do atendimento
                        gerWork.ProximoPassoWorkflowPend(pendInfo)
                    End Using

                    ' Buffered answers come from SalvarPendencia calls on this instance; with
                    ' none, answer processing is skipped.
                    If DadosPendPassoWorkflowPendResposta.Count > 0 Then

                        ' Tem que fazer a verificação se existe resposta do passo Workflow, caso contrario 
                        ' não executara os processos que estão logo abaixo

                        Dim linqDadoPassoPend = From x As PendenciaPassoWorkflowPendRespostasInfo In DadosPendPassoWorkflowPendResposta
                                                 Where x.IsColumnNull("NumResp_ppwpr")
                                                 Select x

                        ' Verificando se de fato ouve a respota do passo
                        If linqDadoPassoPend.Count = 0 Then
                            ' Processing happens only when every buffered entry carries an answer
                            ' number. A single entry with a NULL NumResp_ppwpr skips the whole
                            ' block, including the inserts at its end.
                            Dim passoWorkflowPendResp As New Repositorio.PassoWorkflowPendRespostas
                            Dim pendAtd As New UAUrecordset

                            ' preciso criar um verificador aqui, depois
                            ' que ele gerou o vinculo com o tab, não precisa
                            ' gerar outra vez o vinculo
                            Dim gerVinc As Boolean = True

                            ' Consultando as pendencias ativas do atendimento
                            pendAtd = ConsultarPendencias(DadosPendPassoWorkflowPendResposta.Item(0).NumVtwf_ppwpr, pendInfo.QuemR_Pen, pendInfo.QdoL_pen, pendInfo.Num_pen)

                            ' The link number of the first buffered entry is used for all entries,
                            ' and the row found supplies the step's Decisao_pwfp used below. If
                            ' the pendency is not linked to a step under that link, nothing is
                            ' processed or inserted.
                            If Not pendAtd.EOF Then
                                ' começando o loop pelas respostas do passo do workflow pendente
                                For Each PassoDadosResp In DadosPendPassoWorkflowPendResposta
                                    ' Each buffered entry is looked up by link, step, answer
                                    ' number and type. An entry not found among the step's answers
                                    ' is still recorded by InserirPendenciaMultResp at the end of
                                    ' the iteration.
                                    passoWorkflowPendResp = ConsutarPassoWorkflowPendRespostaPorChave(PassoDadosResp.NumVtwf_ppwpr, PassoDadosResp.NumPasso_ppwpr, PassoDadosResp.NumResp_ppwpr, PassoDadosResp.TipoResp_ppwpr)
                                    If Not passoWorkflowPendResp.DefaultView.EOF Then
                                        ' gerVinc turns False only after the workflow is continued
                                        ' through a category, so at most one continuation happens
                                        ' per call. The attendance branch leaves it True and can
                                        ' therefore run for several answers.
                                        If gerVinc = True Then
                                            If passoWorkflowPendResp.DefaultView.Fields("CadCateg_pwpr").Value & "" <> "" Then
                                                ' An answer with a linked category
                                                ' (CategVinculada_pwpr above 0), on a step whose
                                                ' Decisao_pwfp is 0, continues the same workflow
                                                ' through that category. Otherwise a new attendance
                                                ' is created from the one linked to the workflow,
                                                ' provided one exists.
                                                If (passoWorkflowPendResp.DefaultView.Fields("CategVinculada_pwpr").Value > 0 _
                                                  AndAlso pendAtd.Fields("Decisao_pwfp").Value = 0) Then
                                                    Using gerWorkfluxo As New GerWorkFlow
                                                        gerWorkfluxo.GerarProximoPassoWorkflowPendResposta(pendInfo, CStr(passoWorkflowPendResp.DefaultView.Fields("CadCateg_pwpr").Value), PassoDadosResp.NumVtwf_ppwpr)
                                                        gerVinc = False
                                                    End Using
                                                Else
                                                    Dim infoAtend As Repositorio.AtendimentoInfo
                                                    infoAtend = New Repositorio.AtendimentoInfo()
                                                    Using gerAtend As New GerAtendimento()
                                                        ' carregando mais informação do atendimento vinculado ao Tab Workflow
                                                        infoAtend = gerAtend.ConsultarAtendimentoPorVincTabWorkflow(PassoDadosResp.NumVtwf_ppwpr).GetInfoData
                                                        ' Skips when no attendance is linked to this link
                                                        ' number, since the loaded info then has no
                                                        ' NumVtwf_atd.
                                                        If Not infoAtend.IsColumnNull(_Atendimento.ColumnNames.NumVtwf_atd) Then
                                                            Me.PreencherInfoAtendimento(infoAtend, pendInfo, CStr(passoWorkflowPendResp.DefaultView.Fields("CadCateg_pwpr").Value), pendObsInfo.UsrCad_pdo, pendObsInfo)
                                                        End If
                                                    End Using
                                                End If
                                            End If
                                        End If
                                    End If
                                    ' Every buffered answer is inserted as a pendency answer
                                    ' record after its processing, whether or not it was found.
                                    InserirPendenciaMultResp(PassoDadosResp)
                                Next
                            End If
                        End If
                    End If

                    ' Runs after the workflow advance for both closing statuses, even when there
                    ' were no buffered answers.
                    AtualizarDadosOcorEAtendimentoVinculados(pendInfo)

                Case Else
                    ' Pendente, Suspensa and any other value get their notice back after the
                    ' delete above, rebuilt from the altered pendInfo.
                    InserirAvisoDePendenciaTemporaria(pendInfo, pendInfo.QuemR_Pen)
            End Select

            trans.CommitTransaction()
        Catch ex As Exception
            trans.RollbackTransaction()
            Throw
        End Try
    End Sub

#Region "ÚLTIMA pENDENCIA"

#Region "ATUALIZAÇÃO STATUS DE OCORRENCIA E ATENDIMENTO"

    ''' <summary>
    ''' Metodo para atualizar o status da ocorrencia se o lançamento da ultima pendencia do vinculo for a 3 (cancelada)
    ''' </summary>
    Private Sub AtualizarDadosOcorEAtendimentoVinculados(ByVal pendInfo As PendenciaInfo)
        ' Looks up the pendency with its step link and, through the link number, any occurrence
        ' link and attendance. The inner join means a pendency without a step yields no row, and
        ' then nothing is updated. Only the first row is read. A non-empty NumVtwf_ocv or
        ' NumVtwf_atd triggers the matching update, and each update acts only when the workflow
        ' has no active pendency left.
        Dim pend As New Repositorio.Pendencia
        Try
            'begin sql Server Specific
            pend.Query.AddResultColumn("NumVtwf_ocv")
            pend.Query.AddResultColumn("NumVtwf_atd")
            pend.Joins.Add("PassoWorkflowPend", JoinParameter.enumJoinType.InnerJoin)
            pend.Joins("PassoWorkflowPend").QuemR_Pen.JoinColumn = Repositorio._PassoWorkflowPend.ColumnNames.QuemRPen_pwfp
            pend.Joins("PassoWorkflowPend").QdoL_pen.JoinColumn = Repositorio._PassoWorkflowPend.ColumnNames.QdoLPen_pwfp
            pend.Joins("PassoWorkflowPend").Num_pen.JoinColumn = Repositorio._PassoWorkflowPend.ColumnNames.NumPen_pwfp

            ' adicionando um join com ocorrenciaVinculo pela condição (OcorrenciaVinculo.NumVtwf_ocv = PassoWorkflowPend.NumVtwf_pwfp) se existir irá trazer na query
            pend.Joins.Add("OcorrenciaVinculo", JoinParameter.enumJoinType.LeftJoin)
            pend.Joins("OcorrenciaVinculo").AddJoinCondition(
                                pend.Joins("PassoWorkflowPend"),
                                Repositorio._PassoWorkflowPend.Parameters.NumVtwf_pwfp,
                                WhereParameter.Operand.Equal).JoinColumn = Repositorio._OcorrenciaVinculo.ColumnNames.NumVtwf_ocv

            ' adicionando um join com Atendimento pela condição (Atendimento.NumVtwf_atd = PassoWorkflowPend.NumVtwf_pwfp) se existir irá trazer na query
            pend.Joins.Add("Atendimento", JoinParameter.enumJoinType.LeftJoin)
            pend.Joins("Atendimento").AddJoinCondition(
                                pend.Joins("PassoWorkflowPend"),
                                Repositorio._PassoWorkflowPend.Parameters.NumVtwf_pwfp,
                                WhereParameter.Operand.Equal).JoinColumn = Repositorio._Atendimento.ColumnNames.NumVtwf_atd
            'end sql Server Specific

            pend.Where.QuemR_Pen.Value = pendInfo.QuemR_Pen
            pend.Where.QdoL_pen.Value = pendInfo.QdoL_pen
            pend.Where.Num_pen.Value = pendInfo.Num_pen

            pend.Query.Load("AND")

            If pend.RowCount > 0 Then
                ' Concatenating with empty text turns a NULL from the left join into an empty
                ' string, so IsNullOrEmpty also covers a missing occurrence.
                If Not String.IsNullOrEmpty(pend.DefaultView.Fields("NumVtwf_ocv").Value & "") Then
                    AtualizarStatusOcorrencia(pend.DefaultView.Fields("NumVtwf_ocv").Value)
                End If
                If Not String.IsNullOrEmpty(pend.DefaultView.Fields("NumVtwf_atd").Value & "") Then
                    AtualizaDadosAtendimento(pend.DefaultView.Fields("NumVtwf_atd").Value, pendInfo)
                End If
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub AtualizarStatusOcorrencia(ByVal numVinculoTabWorkflow As Integer)
        Try
            Using gerWork As New GerWorkFlow
                ' Any remaining active pendency in the workflow leaves the occurrence untouched.
                ' Only when none remain is status_ocv set to 1 for every occurrence link row with
                ' that link number.
                If gerWork.ExistePendenciasAtivasNoWorkflow(numVinculoTabWorkflow) = True Then
                    Exit Sub
                End If
            End Using

            Using ocorr As New Repositorio.Ocorrencia
                Dim strSql As String = "UPDATE OcorrenciaVinculo SET status_ocv = 1 WHERE numVtwf_ocv = " & numVinculoTabWorkflow
                ocorr.ExecuteSql(strSql, Nothing, CommandTypeEnum.adCmdText)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Acts only once the workflow has no active pendencies. Status 0 with RetorAten_atd 0 becomes
    ''' 3, and a return pendency is created for the attendance's responsible. Status 0 with any
    ''' other RetorAten_atd closes as 1, with DataFim set to now and the responsible notified.
    ''' Status 3 closes as 1 when the workflow empties again. Statuses 1 and 2 exit without writing,
    ''' and any other status is written back unchanged.
    ''' </summary>
    Private Sub AtualizaDadosAtendimento(ByVal numVinculoTabWorkflow As Integer, ByVal pendFinal As PendenciaInfo)
        Try
            Using gerWork As New GerWorkFlow
                If gerWork.ExistePendenciasAtivasNoWorkflow(numVinculoTabWorkflow) = True Then
                    Exit Sub
                End If
            End Using

            Dim infoAtd As New Repositorio.AtendimentoInfo
            Using gerAtend As New GerAtendimento
                infoAtd = gerAtend.ConsultarAtendimentoPorVincTabWorkflow(numVinculoTabWorkflow).GetInfoData
            End Using

            Select Case infoAtd.Status_atd
                Case 0
                    If infoAtd.RetorAten_atd = 0 Then
                        infoAtd.Status_atd = 3
                        ' The return pendency is created before the attendance row is altered, and
                        ' both writes run inside the caller's transaction.
                        GerarPendenciaDeRetorno(infoAtd, pendFinal)
                    Else
                        infoAtd.Status_atd = 1
                        infoAtd.DataFim_atd = Date.Now
                        Using gerAtend As New GerAtendimento
                            gerAtend.GerarAvisoParaResponsavelAtendimento(infoAtd.Num_atd, pendFinal.QuemR_Pen, False)
                        End Using
                    End If
                Case 1, 2
                    Exit Sub
                Case 3
                    infoAtd.Status_atd = 1
                    infoAtd.DataFim_atd = Date.Now
            End Select

            ' Writes the new status and DataFim set in the cases above.
            Using BO As New Repositorio.Atendimento
                BO.Alter(infoAtd)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Gera uma pendência de retorno para o usuário que fez o cadastra o atendimento
    ''' </summary>
    ''' <param name="atendimentoInfo">informações do atendimento</param>
    ''' <param name="PendFinal"></param>
    ''' <remarks></remarks>
    Public Sub GerarPendenciaDeRetorno(ByVal atendimentoInfo As Repositorio.AtendimentoInfo, ByVal PendFinal As PendenciaInfo)
        ' Creates a pending, e-mail-enabled pendency asking the attendance's responsible to get
        ' back to the client, launched in the name of the user who registered the attendance. It
        ' is then linked to the attendance's workflow through InserirPassoWorklowPendRetorno,
        ' together with the pendency that just closed.
        Try
            Dim InfoPend As New PendenciaInfo
            Dim DetalheId As New StringBuilder
            Dim DiaUtilValidacao As Integer
            Dim EnviaEmailExterno As Boolean

            Using pessoa As New GerPessoas
                DetalheId.AppendLine("IDENTIFICADOR: PESSOAS " & atendimentoInfo.CodPes_atd & " " & pessoa.ConsultarPessoasPorChave(atendimentoInfo.CodPes_atd).Nome_pes)
            End Using

            DetalheId.AppendLine("Todas as pendências para o atendimento foram resolvidas.")
            DetalheId.AppendLine("Entrar em contato com o cliente, para passar o retorno do atendimento!")

            InfoPend.QuemR_Pen = atendimentoInfo.UsrRespon_atd
            ' Seconds are kept and milliseconds dropped, so the key matches the MM/dd/yyyy
            ' HH:mm:ss renderings used by the string-built SQL and the notice markers.
            InfoPend.QdoL_pen = New Date(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, Now.Second)
            InfoPend.Desc_pen = DetalheId.ToString
            InfoPend.QuemL_pen = atendimentoInfo.UsrCad_atd
            ' Adicionando dia util para processar no mesmo dia caso a data prevista do atendimento for no mesmo dia
            DiaUtilValidacao = IIf(DateDiff(DateInterval.Day, atendimentoInfo.DataCad_atd, atendimentoInfo.DataPrevista_atd) = 0, 0, 1)
            Using tipoVencimento As New GerTipoVencimento
                InfoPend.DtPrev_pen = tipoVencimento.PeriodoDiaUtil(Now, DiaUtilValidacao, GerTipoVencimento.TipoValidacaoDiaUtil.TodosFeriados, 0, Nothing)
            End Using
            InfoPend.Status_pen = 0
            InfoPend.ComEmail_pen = 1
            InfoPend.NumDoc_pen = "PESSOAS " & atendimentoInfo.CodPes_atd
            ' A NULL company on the attendance becomes company 0 on the pendency.
            If atendimentoInfo.IsColumnNull(_Atendimento.ColumnNames.Empresa_atd) Then
                InfoPend.Empresa_pen = 0
            Else
                InfoPend.Empresa_pen = atendimentoInfo.Empresa_atd
            End If
            InfoPend.DtAviso_pen = Date.Today
            ' ToShortTimeString drops the seconds, and GravarPendencia then moves the hour onto
            ' 1900-01-01.
            InfoPend.HrAviso_pen = CDate(DateTime.Now.ToShortTimeString)
            InfoPend.CodCateg_pen = atendimentoInfo.CodCateg_atd
            InfoPend.DataAtivacao_pen = Date.Today

            Using configuracoesUAU As New GerConfiguracoesUAU
                ' Equals is case-sensitive, so only the exact value Sim turns external mail on.
                EnviaEmailExterno = configuracoesUAU.ConsultarConfigGerais("ConfGeral", "wEnviaEmailExterno", "-1").Equals("Sim")
            End Using
            ' geraAviso is True, and geraEmail is True because ComEmail_pen is 1. The closing
            ' pendency's responsible appears as sender, and the returned number is stored back
            ' before linking.
            InfoPend.Num_pen = GravarPendencia(InfoPend, InfoPend.NumDoc_pen, InfoPend.ComEmail_pen = 1, True, PendFinal.QuemR_Pen, EnviaEmailExterno)

            Using gerWork As New GerWorkFlow
                gerWork.InserirPassoWorklowPendRetorno(atendimentoInfo.NumVtwf_atd, InfoPend, PendFinal)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Retornar o proximo numero da Observação da Pendencia
    ''' </summary>
    ''' <param name="quemRespondeu"></param>
    ''' <param name="quandoLeu"></param>
    ''' <param name="numPend"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ProximoObsPendencia(ByVal quemRespondeu As String, ByVal quandoLeu As DateTime, ByVal numPend As Int16) As Int32
        ' Returns MAX(Num_pdo)+1 for one pendency key, or 1 when it has no observations. The rule
        ' is the same as BuscarNumPedObservacao, but computed through the aggregate API and
        ' returned as Int32.
        Try
            ProximoObsPendencia = 1
            Using BO As New Repositorio.PendenciaObs
                With BO
                    .Aggregate.Num_pdo.Function = AggregateParameter.Func.Max
                    .Aggregate.Num_pdo.Alias = "NewNum"

                    .Where.QuemRPen_pdo.Value = quemRespondeu
                    .Where.QdoLPen_pdo.Value = quandoLeu
                    .Where.NumPen_pdo.Value = numPend

                    .Query.Load("AND")

                    If Not .IsColumnNull("NewNum") Then
                        ProximoObsPendencia = Integer.Parse(CStr(.DefaultView.Fields("NewNum").Value)) + 1
                    End If
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Objeto para preencher as informações do atendimento para gerar o mesmo
    ''' </summary>
    ''' <param name="infoAtendimento"></param>
    ''' <param name="pendInfo"></param>
    ''' <param name="codCategoria"></param>
    ''' <param name="usrLogin"></param>
    ''' <param name="pendObsInfo"></param>
    ''' <remarks></remarks>
    Private Sub PreencherInfoAtendimento(ByVal infoAtendimento As Repositorio.AtendimentoInfo, ByVal pendInfo As PendenciaInfo, ByVal codCategoria As String, ByVal usrLogin As String, ByVal pendObsInfo As PendenciaObsInfo)
        ' Adicionando preenchimento das informações e chamada da rotina de geração de atendimento para quando a
        ' pendencia for do workflow e gera o atendimento o mesmo não vai ter um workflow vinculado para poder atualizar as informações
        Dim infoAtend As New Repositorio.AtendimentoInfo
        ' Builds a new attendance (Num_atd 0, status 0) from the one linked to the closing
        ' pendency's workflow. The new attendance is registered by and assigned to usrLogin, uses
        ' the given category, and is inserted through GravarAtendimento under the workflow linked
        ' to that category. Optional columns are copied only when they are not NULL. If the
        ' selected workflow has no steps, the method returns without creating anything.
        Dim atendimento As New GerAtendimento
        Dim empresaVin As Int16
        Dim obraVin As String = ""
        Try
            Dim numVinculoTabWorkflowAutomatico As Integer
            Dim NumWorkflowAutomatico As Integer

            With infoAtend
                .Num_atd = 0
                .CodCateg_atd = codCategoria
                ' The description records the launcher, the launch time, the source attendance
                ' number and the closing observation text.
                .Descr_atd = "Atendimento gerado através da categoria de comentário vinculada a resposta da pendência para: " + pendInfo.QuemL_pen + vbCrLf + _
                            "Data de lançamento: " + CStr(pendInfo.QdoL_pen) + vbCrLf + _
                            "Número do atendimento: " + CStr(infoAtendimento.Num_atd) + vbCrLf + _
                            "Observação de conclusão da pendência: " + pendObsInfo.Obs_pdo
                .UsrCad_atd = UCase(usrLogin)
                .UsrRespon_atd = UCase(usrLogin)
                .DataCad_atd = Now

                .NumCcm_atd = infoAtendimento.NumCcm_atd
                .Status_atd = 0
                .CodPes_atd = infoAtendimento.CodPes_atd

                ' Adicionando retorno no do atendimento é gerado pelo a respet do workflow
                .RetorAten_atd = infoAtendimento.RetorAten_atd

                ' empresaVin and obraVin stay 0 and empty when the source has no company or work,
                ' and these values select the linked workflow below.
                If Not infoAtendimento.IsColumnNull(_Atendimento.ColumnNames.Empresa_atd) Then
                    .Empresa_atd = infoAtendimento.Empresa_atd
                    empresaVin = infoAtendimento.Empresa_atd
                End If

                If Not infoAtendimento.IsColumnNull(_Atendimento.ColumnNames.Obra_atd) Then
                    .Obra_atd = infoAtendimento.Obra_atd
                    obraVin = infoAtendimento.Obra_atd
                End If

                If Not infoAtendimento.IsColumnNull(_Atendimento.ColumnNames.ProdUnid_atd) Then
                    .ProdUnid_atd = infoAtendimento.ProdUnid_atd
                End If

                If Not infoAtendimento.IsColumnNull(_Atendimento.ColumnNames.NumPer_atd) Then
                    .NumPer_atd = infoAtendimento.NumPer_atd
                End If

                If Not infoAtendimento.IsColumnNull(_Atendimento.ColumnNames.Tipo_atd) Then
                    .Tipo_atd = infoAtendimento.Tipo_atd
                End If

                Using gerCategoria As New GerCategorias
                    numVinculoTabWorkflowAutomatico = gerCategoria.ObterNumVinculoCategoriaComWorkFlow(GerCategorias.TipoCategoria.CategoriasDeComentario, codCategoria)
                End Using

                Using gerWkf As New GerWorkFlow
                    ' Workflow selection receives whether the source attendance has a work
                    ' (Obra_atd), together with the company and work values.
                    NumWorkflowAutomatico = gerWkf.ObterNumWorkFlowVinculado(numVinculoTabWorkflowAutomatico, Not infoAtendimento.IsColumnNull(_Atendimento.ColumnNames.Obra_atd), empresaVin, obraVin).NumWorkFlowVinculado
                    If gerWkf.QuantidadePassosWorkflow(numVinculoTabWorkflowAutomatico, NumWorkflowAutomatico) = 0 Then
                        Exit Sub
                    End If
                End Using

                .DataPrevista_atd = atendimento.DataPrevistaDeTerminoAtendimento(numVinculoTabWorkflowAutomatico, NumWorkflowAutomatico)
            End With
            atendimento.GravarAtendimento(Enumeradores.AcaoRegistro.Inserir, infoAtend, numVinculoTabWorkflowAutomatico, NumWorkflowAutomatico, Integer.Parse(CStr(infoAtendimento.CodPes_atd)), 0, usrLogin, codCategoria, True)

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Retorna a ultima observação da pendencia numero crescente
    ''' </summary>
    ''' <param name="numPend">numero da pendencia</param>
    ''' <param name="quemR">Login de quem irá resolver a pendencia</param>
    ''' <param name="dataQuandoLancou">Data e Hora de quando a pendencia foi lançada</param>
    ''' <remarks></remarks>
    Public Function BuscarUltimaObsPend(ByVal numPend As Int16, ByVal quemR As String, ByVal dataQuandoLancou As DateTime) As Repositorio.PendenciaObs
        ' Ordered by Num_pdo descending, so the first row is the highest-numbered observation.
        ' Every observation of the key is loaded, not just the last one.
        Dim BO As New Repositorio.PendenciaObs
        Try
            BO.Where.QuemRPen_pdo.Value = quemR
            BO.Where.QdoLPen_pdo.Value = dataQuandoLancou
            BO.Where.NumPen_pdo.Value = numPend

            BO.Query.AddOrderBy(_PendenciaObs.ColumnNames.Num_pdo, WhereParameter.Dir.DESC)
            BO.Query.Load("AND")

            Return BO
        Catch ex As Exception
            Throw
        Finally
            If BO IsNot Nothing Then BO = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Serve para inserir as categorias 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InserirPendenciaMultResp(ByVal pendPassoWFPendRespostasInfo As PendenciaPassoWorkflowPendRespostasInfo)
        ' Inserts one buffered answer as given; GerenciaManutencaoPendencia calls it for each
        ' buffered entry.
        Dim BO As New Repositorio.PendenciaPassoWorkflowPendRespostas
        Try
            BO.Insert(pendPassoWFPendRespostasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Grava os dados em uma LIST evitanto que o mesmo seja gravada no banco para efetuar verificação e apos a verificação executa os check.
    ''' </summary>
    ''' <param name="pendPassoWFPendRespostasInfo"></param>
    ''' <remarks></remarks>
    Public Sub SalvarPendencia(ByVal pendPassoWFPendRespostasInfo As PendenciaPassoWorkflowPendRespostasInfo)
        ' Nothing is written to the database here: the answer is only appended to the instance
        ' buffer, which GerenciaManutencaoPendencia checks and then inserts. Calls must therefore
        ' come before that method, on the same instance.
        Dim BO As New Repositorio.PendenciaPassoWorkflowPendRespostas
        Try
            DadosPendPassoWorkflowPendResposta.Add(pendPassoWFPendRespostasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Buscas as informações da pendencia PassoWorkflow
    ''' </summary>
    ''' <param name="numPend">Num da pendencia</param>
    ''' <param name="quandoLancou">Quando a pendencia foi laçada</param>
    ''' <param name="quemResolve">Quem resolve a pendencia</param>
    ''' <returns>Urepositorio.PendenciaPassoWorkflowPendRespostas</returns>
    ''' <remarks></remarks>
    Public Function ConsultarPendenciaPassoWorkflowPendRespostasPorChave(ByVal numPend As Int16, ByVal quandoLancou As Date, ByVal quemResolve As String) As Repositorio.PendenciaPassoWorkflowPendRespostas
        ' Returns all answers recorded for the pendency key, as inserted by
        ' InserirPendenciaMultResp.
        Dim BO As New Repositorio.PendenciaPassoWorkflowPendRespostas
        Try
            BO.Where.QuemRPen_ppwpr.Value = quemResolve
            BO.Where.QdoLPen_ppwpr.Value = quandoLancou
            BO.Where.NumPen_ppwpr.Value = numPend

            BO.Query.Load("AND")

            Return BO
        Catch ex As Exception
            Throw
        Finally
            If BO IsNot Nothing Then BO = Nothing
        End Try
    End Function

#End Region

#Region "IDISPOSABLE"

    ''' <summary>
    ''' Set by the first Dispose call. The class has no disposable members, so setting this flag is
    ''' the only effect of disposing.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Nothing is released in either branch, and the buffered answer list is left as it is.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' No finalizer is declared in this class, so SuppressFinalize has nothing of its own to
        ' skip.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
