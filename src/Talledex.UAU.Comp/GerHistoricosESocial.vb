' Records confirmed event results as rows of the HistoricoEmpresaEstabelecimento table and clears
' a company's history tables. PreparaHistorico is the entry point: it takes the obra code from the
' event's pipe-separated IdRegistro through RetornaCodigoObra. An inclusion action becomes a new
' row through IncluirHistoricoEmpresa and AdicionarHistoricoEmpresa. Any other action finds the
' newest non-excluded matching row with BuscarHistoricoPorChaveData and overwrites its event
' fields through AlterarHistoricoEmpresa and AtualizarHistoricoEmpresa.
' ExcluirTodosHistoricosEmpresa deletes the company rows and several related homologation
' histories inside one thread-level transaction, and the lookup methods all return the row with
' the highest Num_HistEmpEst.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text

''' <summary>
''' ComClass exposes the class and its public members to COM clients, so changing public signatures
''' affects those callers too.
''' </summary>
<ComClass()> _
Public Class GerHistoricosESocial
    Implements IDisposable

#Region "Variaveis"
    ''' <summary>
    ''' Set by Dispose(Boolean) on its first call; the class holds no resources, so the flag only
    ''' records that disposal happened.
    ''' </summary>
    Private disposedValue As Boolean = False        ' Para detectar chamadas redundantes
#End Region 'Variaveis

    ''' <summary>
    ''' Prepara o histórico da empresa/obra para o evento passado pelo parametro eventoConf
    ''' </summary>
    ''' <param name="eventoConf"></param>
    ''' <param name="usuarioLogado"></param>
    ''' <param name="origem">Origem origem do historico.  1-Carga 2-Manutencao 3-Eventos Periodicos</param>
    ''' <returns></returns>
    Public Function PreparaHistorico(ByVal eventoConf As EventoConfirmadoInfo, ByVal usuarioLogado As String, ByVal origem As Integer) As ResultadoExecucao
        ' The handler rethrows with a bare Throw, so the exception reaches the caller with its
        ' stack trace intact and no handling is added here.
        Try
            Dim resultadoExecucao As New ResultadoExecucao

            ' Stays empty when the event has no termination date; BuscarHistoricoPorChaveData then
            ' applies no filter on that column at all, which is not the same as matching a null
            ' date.
            Dim strDateTermino As String = ""
            Dim codObra As String = ""

            ' Worked out before branching because both the insert and the lookup paths use the
            ' obra code.
            codObra = RetornaCodigoObra(eventoConf)

            If Not eventoConf.IsColumnNull(EventoConfirmado.ColumnNames.DataTermino_evtc) Then
                strDateTermino = eventoConf.DataTermino_evtc
            End If

            'Codigo da acao a ser tomada - 1 Inclusao 3 Exclusao
            If eventoConf.AcaoEvento_evtc = 1 Then   'Incluir
                ' Every action other than 1 takes the lookup-and-update path below, not only
                ' action 3.
                Return IncluirHistoricoEmpresa(eventoConf, usuarioLogado, origem, codObra)
            Else   'se nao for incluir ele busca o item historico para ser modificado.

                ' The IdRegistro argument only narrows the search when origem is 3; for other
                ' origins it is ignored inside the lookup.
                Dim repHistoricoEmp = BuscarHistoricoPorChaveData(CInt(eventoConf.CodEmp_evtc), origem, eventoConf.DataInicio_evtc, strDateTermino, codObra, eventoConf.IdRegistro_evtc)
                If repHistoricoEmp Is Nothing Then
                    ' When no matching row exists the caller gets Nothing instead of a
                    ' ResultadoExecucao with Sucesso False, so callers must check for Nothing.
                    Return Nothing
                Else
                    resultadoExecucao = AlterarHistoricoEmpresa(repHistoricoEmp, eventoConf)
                End If

            End If

            ' Reached only on the update path, carrying the result from AlterarHistoricoEmpresa.
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For an S1005 event, IdRegistro "12|OB01" splits into two parts and yields "OB01". For S1020,
    ''' "12|X|OB02" yields the third part, "OB02". Any other event type, or too few parts, yields an
    ''' empty string.
    ''' </summary>
    Private Function RetornaCodigoObra(info As EventoConfirmadoInfo) As String
        Dim codigosPossiveis As String()
        codigosPossiveis = Split(info.IdRegistro_evtc, "|")
        Dim codigoObra As String = ""
        ' The type code is upper-cased before comparison, so a lower-case code in the event still
        ' matches as long as the enumerator codes are upper case.
        Select Case UCase(info.CodTipo_evtc)
            Case TipoEvento.EnumeradorEventosEsocial.S1005.Codigo
                'empresa obra é o segundo item do codigoPossiveis
                If codigosPossiveis.Length > 1 Then
                    codigoObra = codigosPossiveis(1)
                End If
            Case TipoEvento.EnumeradorEventosEsocial.S1020.Codigo
                If codigosPossiveis.Length > 2 Then
                    codigoObra = codigosPossiveis(2)
                End If
        End Select
        Return codigoObra
    End Function

    ''' <summary>
    ''' Only the event number, the action and the XML are replaced. Company, obra, start date,
    ''' origin, user and change date keep the values already stored in the row.
    ''' </summary>
    Private Function AlterarHistoricoEmpresa(repHistoricoEmp As HistoricoEmpresaEstabelecimento, eventoConf As EventoConfirmadoInfo) As ResultadoExecucao
        '@F 1) Vai atualizar os dados da Info HistoricoEmpresaEstabelecimentoInfo
        '@F 2) Vai Dar um update Nesta linha da tabela HistoricoEmpresaEstabelecimento

        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim historicoEmpresaInfo As New HistoricoEmpresaEstabelecimentoInfo
            ' Sucesso becomes True only after the update returns; failures are rethrown, so a
            ' result with Sucesso False never actually leaves this method.
            resultadoExecucao.Sucesso = False

            ' The row loaded by BuscarHistoricoPorChaveData is turned into an info object, which
            ' replaces the empty instance created above.
            historicoEmpresaInfo = repHistoricoEmp.GetInfoData

            historicoEmpresaInfo.CodEvento_HistEmpEst = eventoConf.NumSeq_evtc
            historicoEmpresaInfo.Acao_HistEmpEst = eventoConf.AcaoEvento_evtc
            historicoEmpresaInfo.Historico_HistEmpEst = eventoConf.XMLEvento_evtc

            AtualizarHistoricoEmpresa(historicoEmpresaInfo)
            resultadoExecucao.Sucesso = True
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds a complete history row from the event and inserts it; codObra defaults to empty so
    ''' callers without an obra can omit it.
    ''' </summary>
    Private Function IncluirHistoricoEmpresa(eventoConf As EventoConfirmadoInfo, ByVal usuarioLogado As String, ByVal origem As Integer, Optional codObra As String = "") As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim historicoEmpresaInfo As New HistoricoEmpresaEstabelecimentoInfo
            resultadoExecucao.Sucesso = False

            historicoEmpresaInfo.Acao_HistEmpEst = eventoConf.AcaoEvento_evtc
            ' CShort throws an overflow exception if the company code is outside the Short range.
            historicoEmpresaInfo.CodEmp_HistEmpEst = CShort(eventoConf.CodEmp_evtc)
            historicoEmpresaInfo.CodEvento_HistEmpEst = eventoConf.NumSeq_evtc
            ' The change date is the server's local time at insertion, not a date taken from the
            ' event.
            historicoEmpresaInfo.DataAlt_HistEmpEst = Date.Now
            historicoEmpresaInfo.DataInicio_HistEmpEst = eventoConf.DataInicio_evtc
            historicoEmpresaInfo.Origem_HistEmpEst = origem
            ' With an empty obra code the column is not assigned, so the row can only be found by
            ' BuscarHistoricoPorChave through its "is null" obra condition.
            If Not String.IsNullOrEmpty(codObra) Then
                historicoEmpresaInfo.CodObr_HistEmpEst = codObra
            End If

            historicoEmpresaInfo.TipoEvento_HistEmpEst = eventoConf.CodTipo_evtc
            historicoEmpresaInfo.Historico_HistEmpEst = eventoConf.XMLEvento_evtc
            historicoEmpresaInfo.UsrAlt_HistEmpEst = usuarioLogado

            ' Storing the registry id lets origin-3 lookups in BuscarHistoricoPorChaveData match
            ' this exact row later.
            historicoEmpresaInfo.IdRegistro_HistEmpEst = eventoConf.IdRegistro_evtc

            AdicionarHistoricoEmpresa(historicoEmpresaInfo)
            resultadoExecucao.Sucesso = True
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Each call creates its own data-access object and inserts the given info as a new row.
    ''' </summary>
    Public Function AdicionarHistoricoEmpresa(ByVal Info As HistoricoEmpresaEstabelecimentoInfo) As Boolean
        Try
            Dim historicoEmpresaEstabelecimento As New HistoricoEmpresaEstabelecimento
            historicoEmpresaEstabelecimento.Insert(Info)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Writes the info back as an update through a fresh data-access object, matching the row by
    ''' whatever key the info carries.
    ''' </summary>
    Public Function AtualizarHistoricoEmpresa(ByVal Info As HistoricoEmpresaEstabelecimentoInfo) As Boolean
        Try
            Dim historicoEmpresaEstabelecimento As New HistoricoEmpresaEstabelecimento
            historicoEmpresaEstabelecimento.Alter(Info)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Deletes a single history row by its number.
    ''' </summary>
    Public Function ExcluirHistoricoEmpresa(ByVal Codigo_Historico As Short) As Boolean
        Try
            Dim historicoEmpresaEstabelecimento As New HistoricoEmpresaEstabelecimento
            historicoEmpresaEstabelecimento.Delete(Codigo_Historico)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Uses the transaction manager bound to the current thread, so deletes issued by other objects
    ''' on the same thread join the same transaction.
    ''' </summary>
    Public Function ExcluirTodosHistoricosEmpresa(ByVal codigoEmpresa As Int32) As Boolean
        Dim chk As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        ' True only between BeginTransaction and CommitTransaction; the catch block checks it so
        ' it rolls back only a transaction this method opened and has not yet committed.
        Dim localHandledTransaction As Boolean = False
        Try
            Dim repHistoricoEmpresa As New HistoricoEmpresaEstabelecimento
            Dim consHistoricoFuncEmpresa As New HistoricoFuncaoEmpresa
            Dim consHistoricoCargoEmpresa As New HistoricoCargoEmpresa
            Dim consHistoricoCargoEmpresaComp As New GerCargoEmpresa
            Dim consHistoricoJornTrabEmp As New HistoricoJornTrabEmp
            Dim consHistoricoJornadaComp As New GerJornadaDeTrabalho
            Dim consHistoricoProvDescFunc As New HistoricoProvDescFunc
            Dim consHistoricoProvDescEmp As New HistoricoProvDescEmp
            Dim consHistoricoProvDescComp As New GerProventoDesconto


            chk.BeginTransaction()
            localHandledTransaction = True
            ' Company history rows go first. The function, position, working-hours and two
            ' pay-item histories follow, all committed or rolled back together.
            repHistoricoEmpresa.ExcluirHistoricoPorEmpresa(codigoEmpresa)

            ' The query returns a new loaded object that replaces the empty instance created
            ' above.
            consHistoricoFuncEmpresa = consHistoricoFuncEmpresa.ConsultarHistoricoHomologacaoPorEmpresa(codigoEmpresa)

            If consHistoricoFuncEmpresa.RowCount > 0 Then
                Using repHistoricoFuncaoEmpresa As New HistoricoFuncaoEmpresa
                    ' Rows are deleted through a separate repository object while this one is only
                    ' walked with MoveNext until EOF, so the query results are not modified during
                    ' iteration.
                    While Not consHistoricoFuncEmpresa.DefaultView.EOF
                        repHistoricoFuncaoEmpresa.Delete(consHistoricoFuncEmpresa.Num_HFunEmp)
                        consHistoricoFuncEmpresa.DefaultView.MoveNext()
                    End While
                End Using
            End If

            ' The position history is queried through the GerCargoEmpresa component, and the
            ' returned object is then iterated the same way.
            consHistoricoCargoEmpresa = consHistoricoCargoEmpresaComp.ConsultarHistoricoHomologacaoPorEmpresa(codigoEmpresa)

            If consHistoricoCargoEmpresa.RowCount > 0 Then
                Using repHistoricoCargoEmpresa As New HistoricoCargoEmpresa
                    While Not consHistoricoCargoEmpresa.DefaultView.EOF
                        repHistoricoCargoEmpresa.Delete(consHistoricoCargoEmpresa.Num_HCarEmp)
                        consHistoricoCargoEmpresa.DefaultView.MoveNext()
                    End While
                End Using
            End If

            ' Working-hours history rows come from GerJornadaDeTrabalho and are deleted one by one
            ' by Num_HJornTrabEmp.
            consHistoricoJornTrabEmp = consHistoricoJornadaComp.ConsultarHistoricoHomologacaoPorEmpresa(codigoEmpresa)

            If consHistoricoJornTrabEmp.RowCount > 0 Then
                Using repHistoricoJornTrabEmp As New HistoricoJornTrabEmp
                    While Not consHistoricoJornTrabEmp.DefaultView.EOF
                        repHistoricoJornTrabEmp.Delete(consHistoricoJornTrabEmp.Num_HJornTrabEmp)
                        consHistoricoJornTrabEmp.DefaultView.MoveNext()
                    End While
                End Using
            End If

            'RODANDO PROVENTOS
            consHistoricoProvDescFunc = consHistoricoProvDescComp.ConsultarHistoricoFuncHomologacaoPorEmpresa(codigoEmpresa)

            If consHistoricoProvDescFunc.RowCount > 0 Then
                Using repHistoricoProvDescFunc As New HistoricoProvDescFunc
                    While Not consHistoricoProvDescFunc.DefaultView.EOF
                        repHistoricoProvDescFunc.Delete(consHistoricoProvDescFunc.Num_PDFunc)
                        consHistoricoProvDescFunc.DefaultView.MoveNext()
                    End While
                End Using
            End If

            ' The same pay-item component supplies a second query, this time for company-level
            ' rows instead of employee-level ones.
            consHistoricoProvDescEmp = consHistoricoProvDescComp.ConsultarHistoricoEmpHomologacaoPorEmpresa(codigoEmpresa)

            If consHistoricoProvDescEmp.RowCount > 0 Then
                Using repHistoricoProvDescEmp As New HistoricoProvDescEmp
                    While Not consHistoricoProvDescEmp.DefaultView.EOF
                        repHistoricoProvDescEmp.Delete(consHistoricoProvDescEmp.Num_PDEmp)
                        consHistoricoProvDescEmp.DefaultView.MoveNext()
                    End While
                End Using
            End If

            chk.CommitTransaction()
            ' Cleared right after commit so that a later exception cannot trigger a rollback of
            ' work that is already committed.
            localHandledTransaction = False

            Return True
        Catch ex As Exception
            If localHandledTransaction Then
                chk.RollbackTransaction()
            End If
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the newest row for the company and origin by Num_HistEmpEst, or Nothing when there
    ''' is none. Unlike the other lookups it does not skip rows with action 3.
    ''' </summary>
    Public Function ConsultarHistoricosEmpresa(ByVal CodigoEmpresa As Integer, origem As Integer) As HistoricoEmpresaEstabelecimentoInfo
        Try
            Dim historicoEmpresaEstabelecimento As New HistoricoEmpresaEstabelecimento
            With historicoEmpresaEstabelecimento
                .Query.Top = 1
                .Query.AddOrderBy(HistoricoEmpresaEstabelecimento.ColumnNames.Num_HistEmpEst, WhereParameter.Dir.DESC)
                .Where.CodEmp_HistEmpEst.Value = CodigoEmpresa
                .Where.Origem_HistEmpEst.Value = origem
                .Query.Load()
                If historicoEmpresaEstabelecimento.RowCount > 0 Then
                    Return historicoEmpresaEstabelecimento.GetInfoData
                Else
                    Return Nothing
                End If
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds raw SQL rather than using the Where object. An empty obra code or termination date
    ''' becomes an "is null" condition instead of being left unfiltered.
    ''' </summary>
    Public Function BuscarHistoricoPorChave(ByVal intEmpresas As Integer, dtDataInicio As Date, strDataTermino As String, origem As Integer, Optional codObra As String = "") As UAUADODB.Recordset
        Try
            Dim hist As New HistoricoEmpresaEstabelecimento
            Dim where As New StringBuilder
            With where
                .Append(" SELECT TOP 1 * FROM    ")
                .Append(" HistoricoEmpresaEstabelecimento AS HEE   ")
                ' Action 3 rows are skipped, so a deleted record is never picked as the current
                ' history.
                .Append(" WHERE HEE.Acao_HistEmpEst <> 3 ")
                .Append(" AND HEE.Origem_HistEmpEst = " & CStr(origem))
                .Append(" AND HEE.CodEmp_HistEmpEst = " & CStr(intEmpresas))
                .Append(" AND  HEE.DataInicio_HistEmpEst = " & MetodosGerais.FormatarDataBD(dtDataInicio, False))

                Dim strCodObra As String

                If Not String.IsNullOrEmpty(codObra) Then
                    ' Single quotes are doubled before quoting, so an obra code O'B becomes 'O''B'
                    ' in the SQL text.
                    strCodObra = "'" & Replace(codObra, "'", "''") & "'"
                    .Append(" AND  HEE.CodObr_HistEmpEst = " & strCodObra)

                Else
                    .Append(" AND  HEE.CodObr_HistEmpEst is null ")
                End If

                If String.IsNullOrEmpty(Trim(strDataTermino)) Then
                    .Append(" AND HEE.DataTermino_HistEmpEst is null  ")
                Else
                    ' CDate throws when the text is not a valid date, and that exception
                    ' propagates to the caller.
                    .Append(" AND HEE.DataTermino_HistEmpEst = " & MetodosGerais.FormatarDataBD(CDate(strDataTermino), False))
                End If

                .Append(" ORDER BY [Num_HistEmpEst] DESC  ")
            End With

            ' Returns an ADO recordset holding at most one row, the newest match, instead of a
            ' loaded repository object.
            Return hist.LoadSqlRecordset(where.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the loaded repository object itself, which AlterarHistoricoEmpresa reads with
    ''' GetInfoData. An empty obra code or a blank termination date adds no filter, so rows with any
    ''' value in those columns match.
    ''' </summary>
    Public Function BuscarHistoricoPorChaveData(ByVal CodigoEmpresa As Integer, origem As Integer, dataInicio As Date, dataTermino As String, Optional codObra As String = "", Optional ByVal idRegistro As String = "") As HistoricoEmpresaEstabelecimento
        Try
            Dim historicoEmpresaEstabelecimento As New HistoricoEmpresaEstabelecimento
            With historicoEmpresaEstabelecimento
                .Query.Top = 1
                .Query.AddOrderBy(HistoricoEmpresaEstabelecimento.ColumnNames.Num_HistEmpEst, WhereParameter.Dir.DESC)
                .Where.CodEmp_HistEmpEst.Value = CodigoEmpresa
                .Where.Origem_HistEmpEst.Value = origem
                .Where.DataInicio_HistEmpEst.Value = dataInicio
                ' Operator and value together form "Acao_HistEmpEst <> 3", excluding rows already
                ' recorded as deletions.
                .Where.Acao_HistEmpEst.Operator = WhereParameter.Operand.NotEqual
                .Where.Acao_HistEmpEst.Value = 3
                If Not String.IsNullOrEmpty(codObra) Then
                    .Where.CodObr_HistEmpEst.Value = codObra
                End If
                If Not String.IsNullOrEmpty(Trim(dataTermino)) Then
                    .Where.DataTermino_HistEmpEst.Value = CDate(dataTermino)
                End If
                ' The registry id narrows the search only for origin 3, because several rows of
                ' that origin can share company, dates and obra.
                If origem = 3 Then
                    If Not String.IsNullOrEmpty(Trim(idRegistro)) Then
                        .Where.IdRegistro_HistEmpEst.Value = idRegistro
                    End If
                End If

                .Query.Load()

            End With

            ' An empty result is reported as Nothing, which PreparaHistorico passes on to its
            ' caller.
            If historicoEmpresaEstabelecimento.RowCount > 0 Then
                Return historicoEmpresaEstabelecimento
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Dispose"
    ''' <summary>
    ''' No cleanup happens here; the method only marks the object as disposed, so calling Dispose
    ''' more than once does no harm.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Esse código foi adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Não altere esse código. Coloque o código de limpeza em Dispose(ByVal Disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region 'FIM REGION DISPOSE
End Class
