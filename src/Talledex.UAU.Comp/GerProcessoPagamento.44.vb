' Records per-parcel approvals and disapprovals of date, value and quantity on payment process
' parcels, kept as the letters D, V and Q in the Conf_Proc column of Parc_Proc. GravarDVQ handles
' one parcel and one letter: it checks the arguments, runs the user and permission rules through
' the ValidarDvqPor methods, then runs a guarded UPDATE that adds or removes the letter. The batch
' path collects parcels in the listaParcela field through AdicionaParcelaDVQ, and AprovaListaDVQ
' turns each parcel into SQL through MontarSqlDVQ_CONFIRMADO and runs all of it in one
' transaction. Validation failures come back through MensagemDeValidacao, not exceptions, so a
' False or empty result must be followed by reading that property.
Imports System.Text

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' Removes the quantity approval from one parcel by stripping Q from Conf_Proc and stamping who
    ''' did it and when. The WHERE clause matches only while Conf_Proc still contains Q, so a
    ''' repeated call updates nothing, quantReg stays 0 and the method reports that another user
    ''' already disapproved it.
    ''' </summary>
    Public Function DesaprovarPermissaoDvqQtde(ByVal usrConfirmou As String, ByVal codigoEmpresa As Integer _
                                                  , ByVal codigoObra As String, ByVal numeroProcesso As Integer _
                                                  , ByVal numeroParcela As Integer) As Boolean

        Dim sql As New StringBuilder
        Dim parcelaProc As New Parc_Proc
        Dim quantReg As Integer = 0
        Try
            With sql
                .Append("UPDATE Parc_Proc")
                ' Replace drops every Q, so 'DVQ' becomes 'DV' and 'Q' becomes an empty string.
                .Append(" SET Conf_Proc = Replace(Conf_Proc,'Q','')")
                ' Single quotes in the name are doubled so the value stays inside the SQL literal,
                ' and the name is stored upper-cased, which is the form ValidarDvqPorData and
                ' ValidarDvqPorValor compare against.
                .Append(" , UsrConfQdade_Proc = '" & Replace(usrConfirmou.ToUpper, "'", "''") & "'")
                ' The timestamp is written as a text literal in month/day/year order with a
                ' 24-hour clock, taken from the application clock.
                .Append(" , DataConfQdade_Proc = '" & Format(Now, "MM/dd/yyyy HH:mm:ss") & "'")
                .Append(" WHERE Empresa_proc = " & codigoEmpresa)
                .Append(" AND Obra_Proc = '" & Replace(codigoObra, "'", "''") & "'")
                .Append(" AND Num_Proc = " & numeroProcesso)
                .Append(" AND NumParc_Proc = " & numeroParcela)
                ' Making the update conditional on the current letters means two users acting on
                ' the same parcel cannot both succeed; the second one gets a zero count.
                .Append(" AND Conf_Proc LIKE ('%Q%')")
            End With
            parcelaProc.ExecuteSql(sql.ToString, , , quantReg)
            ' A zero count covers both a failed guard and keys that match no row; both get the
            ' same message.
            If quantReg = 0 Then
                Me.MensagemDeValidacao = "A parcela já foi desaprovada por outro usuário"
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Approves the date of one parcel. The CASE maps V to DV, Q to DQ, VQ to DVQ and anything else
    ''' to D, so the letters keep the D, V, Q order that MontarSqlDVQ_CONFIRMADO also produces. Rows
    ''' that already contain D are left alone by the WHERE clause, which leaves quantReg at 0 and
    ''' returns False.
    ''' </summary>
    Public Function AprovarPermissaoDvqData(ByVal usrConfirmou As String, ByVal codigoEmpresa As Integer _
                                              , ByVal codigoObra As String, ByVal numeroProcesso As Integer _
                                              , ByVal numeroParcela As Integer) As Boolean
        Dim sql As New StringBuilder
        Dim parcelaProc As New Parc_Proc
        Dim quantReg As Integer = 0
        Try
            With sql
                .Append("UPDATE Parc_Proc")
                .Append(" SET Conf_Proc = CASE Conf_Proc WHEN 'V' THEN 'DV' 
                                                                                       WHEN 'Q' THEN 'DQ'
			                                                                           WHEN 'VQ' THEN 'DVQ'
			                                                                           ELSE 'D' END")
                .Append(" , UsrConfDt_Proc = '" & Replace(usrConfirmou.ToUpper, "'", "''") & "'")
                .Append(" , DataConfDt_Proc = '" & Format(Now, "MM/dd/yyyy HH:mm:ss") & "'")
                .Append(" WHERE Empresa_proc = " & codigoEmpresa)
                .Append(" AND Obra_Proc = '" & Replace(codigoObra, "'", "''") & "'")
                .Append(" AND Num_Proc = " & numeroProcesso)
                .Append(" AND NumParc_Proc = " & numeroParcela)
                .Append(" AND Conf_Proc NOT LIKE ('%D%')")
            End With
            parcelaProc.ExecuteSql(sql.ToString, , , quantReg)
            If quantReg = 0 Then
                Me.MensagemDeValidacao = "Já foi aprovado por outro usuário"
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Approves the quantity of one parcel, mirroring the date approval with Q appended: D becomes
    ''' DQ, V becomes VQ, DV becomes DVQ and anything else becomes Q. GravarDVQ follows a successful
    ''' call with AtualizarDVQProcessoPagamentoParaAntecipado.
    ''' </summary>
    Public Function AprovarPermissaoDvqQtde(ByVal usrConfirmou As String, ByVal codigoEmpresa As Integer _
                                             , ByVal codigoObra As String, ByVal numeroProcesso As Integer _
                                             , ByVal numeroParcela As Integer) As Boolean

        Dim sql As New StringBuilder
        Dim parcelaProc As New Parc_Proc
        Dim quantReg As Integer = 0
        Try
            With sql
                .Append("UPDATE Parc_Proc")
                .Append(" SET Conf_Proc = CASE Conf_Proc WHEN 'D' THEN 'DQ' 
                                                                                       WHEN 'V' THEN 'VQ'
			                                                                           WHEN 'DV' THEN 'DVQ'
			                                                                           ELSE 'Q' END")
                .Append(" , UsrConfQdade_Proc = '" & Replace(usrConfirmou.ToUpper, "'", "''") & "'")
                .Append(" , DataConfQdade_Proc = '" & Format(Now, "MM/dd/yyyy HH:mm:ss") & "'")
                .Append(" WHERE Empresa_proc = " & codigoEmpresa)
                .Append(" AND Obra_Proc = '" & Replace(codigoObra, "'", "''") & "'")
                .Append(" AND Num_Proc = " & numeroProcesso)
                .Append(" AND NumParc_Proc = " & numeroParcela)
                ' Rows whose Conf_Proc already has Q are not touched, so an already approved
                ' quantity returns False.
                .Append(" AND Conf_Proc NOT LIKE ('%Q%')")
            End With
            parcelaProc.ExecuteSql(sql.ToString, , , quantReg)
            If quantReg = 0 Then
                Me.MensagemDeValidacao = "Já foi aprovado por outro usuário"
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds, without running it, an UPDATE that writes strDVQ as the whole new Conf_Proc value
    ''' for one parcel and stamps user and time only for the dimensions flagged as changed. It has
    ''' no condition on the current Conf_Proc, so it replaces whatever is stored;
    ''' MontarSqlDVQ_CONFIRMADO supplies the already computed letter set.
    ''' </summary>
    Private Function MontarSqlAtualizarAprovacaoDvq(ByVal usrConfirmou As String, ByVal codigoEmpresa As Integer _
                                                   , ByVal codigoObra As String, ByVal numeroProcesso As Integer _
                                                   , ByVal numeroParcela As Integer, ByVal strDVQ As String _
                                                   , ByVal alterouData As Boolean, ByVal alterouValor As String _
                                                   , ByVal alterouQuantidade As Boolean) As String
        Dim sql As New StringBuilder
        Try
            With sql
                .Append("UPDATE Parc_Proc")
                ' strDVQ goes in as given; with all three flags false only Conf_Proc is set.
                .Append(" SET Conf_Proc = '" & strDVQ & "'")

                If alterouData Then
                    .Append(" , UsrConfDt_Proc = '" & Replace(usrConfirmou.ToUpper, "'", "''") & "'")
                    .Append(" , DataConfDt_Proc = '" & Format(Now, "MM/dd/yyyy HH:mm:ss") & "'")
                End If

                If alterouValor Then
                    .Append(" , UsrConfVl_Proc = '" & Replace(usrConfirmou.ToUpper, "'", "''") & "'")
                    .Append(" , DataConfVl_Proc = '" & Format(Now, "MM/dd/yyyy HH:mm:ss") & "'")
                End If

                If alterouQuantidade Then
                    .Append(" , UsrConfQdade_Proc = '" & Replace(usrConfirmou.ToUpper, "'", "''") & "'")
                    .Append(" , DataConfQdade_Proc = '" & Format(Now, "MM/dd/yyyy HH:mm:ss") & "'")
                End If

                ' The same four key columns identify the parcel in every update of this class.
                .Append(" WHERE Empresa_proc = " & codigoEmpresa)
                .Append(" AND Obra_Proc = '" & Replace(codigoObra, "'", "''") & "'")
                .Append(" AND Num_Proc = " & numeroProcesso)
                .Append(" AND NumParc_Proc = " & numeroParcela)
            End With
            Return sql.ToString
        Catch ex As Exception
            Throw
        Finally
            sql = Nothing
        End Try
    End Function

    ''' <summary>
    ''' For the origin types listed, an inclusion on a parcel that is not an advance marks the
    ''' process header as anticipated through AlterarDadosProcParam and, when atualizaAnexo is true,
    ''' records an internal comment describing the change. Exclusions, advance parcels and other
    ''' origin types leave everything untouched.
    ''' </summary>
    Private Sub AtualizarDVQProcessoPagamentoParaAntecipado(ByVal usrConfirmou As String, ByVal codigoEmpresa As Integer _
    , ByVal codigoObra As String, ByVal numeroProcesso As Integer _
    , ByVal numeroParcela As Integer, ByVal operacao As EnumPermissaoUAU _
    , ByVal tipoProcesso As TipoOrigemProcesso, ByVal Adiantamento As Boolean _
    , Optional ByVal atualizaAnexo As Boolean = True)

        Dim proc_Docum As New GerAnexo()
        Dim mensagem As New StringBuilder

        Try
            Select Case tipoProcesso
                Case GerProcessoPagamento.TipoOrigemProcesso.ReciboConstrutora, _
                     GerProcessoPagamento.TipoOrigemProcesso.RescisaoFim, _
                     GerProcessoPagamento.TipoOrigemProcesso.PagamentoParcela, _
                     GerProcessoPagamento.TipoOrigemProcesso.NotasFiscaisPJ, _
                     GerProcessoPagamento.TipoOrigemProcesso.ImpostosPessoais, _
                     GerProcessoPagamento.TipoOrigemProcesso.AjusteFGTS

                    If operacao.Equals(EnumPermissaoUAU.Inclusao) AndAlso Not Adiantamento Then
                        'Atualiza o cabeçalho do processo para antecipado
                        AlterarDadosProcParam(codigoEmpresa, codigoObra, numeroProcesso, 1)
                        mensagem.Append("O campo antecipado do processo foi alterado." & vbNewLine)
                        mensagem.Append("Valor antigo: não antecipado" & vbNewLine)
                        mensagem.Append("Novo valor: antecipado")
                        If atualizaAnexo Then
                            SyncLock proc_Docum
                                ' Comment and link update both use the upper-cased key "PROCESSO
                                ' number-obra", so they refer to the same record; the author is
                                ' usrConfirmou and the time is the current clock.
                                proc_Docum.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PROCESSO " & numeroProcesso & "-" & codigoObra), mensagem.ToString(), Now(), usrConfirmou, codigoEmpresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                                proc_Docum.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PROCESSO " & numeroProcesso & "-" & codigoObra), codigoEmpresa, True)
                            End SyncLock
                        End If
                    End If
            End Select
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub CriaListaParcelas()
        ' Replaces listaParcela with a new empty list, discarding any parcels added earlier;
        ' AprovaListaDVQ refuses to run until this or AdicionaParcelaDVQ has created the list.
        listaParcela = New List(Of ParcelaDVQ)
    End Sub

    ''' <summary>
    ''' Adiciona uma parcela a uma lista a ser tratada em processamento futuro.
    ''' </summary>
    Public Sub AdicionaParcelaDVQ(ByVal parcela As ParcelaDVQ)
        ' Creates the list on first use, so parcels can be added without calling CriaListaParcelas
        ' first.
        If listaParcela Is Nothing Then
            CriaListaParcelas()
        End If

        Try
            listaParcela.Add(parcela)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' For every parcel, builds its SQL through MontarSqlDVQ_CONFIRMADO with the permission
    ''' override off, concatenates all statements, then runs them as one command inside the thread's
    ''' transaction. Validation runs before the transaction starts, so a parcel that fails a check
    ''' adds only the statements it is allowed plus an error entry, while a database failure rolls
    ''' back every parcel's update.
    ''' </summary>
    Private Sub PercorrerListaDVQ(ByRef lista As List(Of ParcelaDVQ), ByVal usrConfirmou As String, ByRef msgRetorno As StringBuilder)
        Dim parcelaProc As New Parc_Proc

        Dim sqlUpDvq As New StringBuilder
        Dim errosDVQ As New StringBuilder

        Dim i As Integer = 1

        Dim tm As TransactionMgr = Nothing

        Try

            For Each parcela As ParcelaDVQ In lista
                ' Cleared before each parcel; the next call sets it to that parcel's errors only,
                ' so an empty value afterwards means the parcel passed every check.
                MensagemDeValidacao = String.Empty
                ' A parcel with nothing to change yields an empty string, which adds just a blank
                ' line to the batch.
                sqlUpDvq.AppendLine(MontarSqlDVQ_CONFIRMADO(usrConfirmou, False, parcela))

                ' i starts at 1, so the prompt appears at the 10th, 20th and later parcels; with
                ' 25 parcels it appears at 10 and 20.
                If i Mod 10 = 0 Then
                    onSetPrompt("Atualizando processo " & i.ToString & " de " & lista.Count.ToString)
                End If

                If Not String.IsNullOrEmpty(MensagemDeValidacao) Then
                    ' The entry is built from the parcel keys alone; its text is decided by
                    ' MontarLogCompletoDvq.
                    errosDVQ.Append(MontarLogCompletoDvq(parcela.codigo_empresa, parcela.codigo_obra, parcela.numero_processo, parcela.numero_parcela))
                End If
                i += 1
            Next

            ' The transaction begins only after all SQL is built, so it covers just the single
            ' batch execution.
            tm = TransactionMgr.ThreadTransactionMgr
            tm.BeginTransaction()

            parcelaProc.ExecuteSql(sqlUpDvq.ToString)

            tm.CommitTransaction()

            ' Errors are handed back only after a commit; when an exception occurs msgRetorno is
            ' not filled and the exception propagates.
            If errosDVQ.Length > 0 Then
                msgRetorno.Append(errosDVQ.ToString)
            End If

        Catch ex As Exception
            ' tm is set only after the loop, so an exception while building SQL is rethrown
            ' without a rollback.
            If tm IsNot Nothing Then
                tm.RollbackTransaction()
            End If
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Entry point for the batch: requires a created list and a user, and returns the collected
    ''' validation errors, empty when every parcel passed. The list is not cleared here, so a second
    ''' call processes the same parcels again.
    ''' </summary>
    Public Function AprovaListaDVQ(ByVal usrConfirmou As String) As String
        Dim msgLog As New System.Text.StringBuilder

        If listaParcela Is Nothing = True Then
            Throw New ArgumentException("Lista de parcelas não criada, chame o método CriaListaParcelas.")
        End If

        If String.IsNullOrEmpty(usrConfirmou) Then
            Throw New ArgumentException("Usuário não informado.")
        End If


        Try
            PercorrerListaDVQ(listaParcela, usrConfirmou, msgLog)

            Return msgLog.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Realiza o registro no banco de dados as informações de DVQ. 
    ''' </summary>
    ''' <param name="usrConfirmou">Nome do usuário logado</param>
    ''' <param name="aprovado">Boolean informado se a parcela foi marcada com certo, valor true quando aprovado e false quando for desaprovado.</param>
    ''' <param name="dvq">Tipo de aprovação possível, data, valor ou quantidade. </param>
    ''' <remarks><para>Verificar no retorno o campo mensagem para identificar alguma inconsitência no processamento</para></remarks>
    Public Function GravarDVQ(usrConfirmou As String, sobreporPermissao As Boolean, aprovado As Boolean,
                              dvq As String, parcela As ParcelaDVQ, Optional blnAtualizaAnexo As Boolean = True) As Boolean

        ' Missing arguments throw ArgumentException; every later problem returns False with
        ' MensagemDeValidacao set instead.
        ValidarArgumentosDVQ(usrConfirmou, dvq, parcela)

        Try

            ' "A" and "D" here are the same status letters as status_d, status_v and status_q
            ' (approved and disapproved), distinct from the dvq letter D, which selects the date.
            Dim aprovaDVQ As String = IIf(aprovado, "A", "D")

            ' Matching is case-insensitive; a letter other than D, V or Q matches no case and the
            ' method returns True without updating anything.
            Select Case dvq.ToUpper
                Case "D"
                    'DATA
                    If Not parcela.status_d.Equals(aprovaDVQ) Then
                        ' Each step can fail and set its own message, and the first failure ends
                        ' the method.
                        If Not ValidarDvqPorData(usrConfirmou, sobreporPermissao, aprovaDVQ, parcela) Then
                            Return False
                        End If

                        If aprovado Then
                            If Not Me.AprovarPermissaoDvqData(usrConfirmou, parcela.codigo_empresa, parcela.codigo_obra, parcela.numero_processo, parcela.numero_parcela) Then
                                Return False
                            End If
                        Else
                            If Not DesaprovarPermissaoDvqData(usrConfirmou, parcela.codigo_empresa, parcela.codigo_obra, parcela.numero_processo, parcela.numero_parcela) Then
                                Return False
                            End If
                        End If
                    Else
                        If aprovaDVQ.Equals("A") Then
                            MensagemDeValidacao = "Está tentando aprovar uma parcela que se encontra aprovada. Verifique se o status_d da parcela está informado corretamente."
                        Else
                            MensagemDeValidacao = "Está tentando desaprovar uma parcela que se encontra desaprovada. Verifique se o status_d da parcela está informado corretamente."
                        End If

                        Return False
                    End If
                Case "V"
                    'VALOR
                    If Not parcela.status_v.Equals(aprovaDVQ) Then
                        If Not ValidarDvqPorValor(usrConfirmou, sobreporPermissao, aprovaDVQ, parcela) Then
                            Return False
                        End If

                        If aprovado Then
                            If Not Me.AprovarPermissaoDvqValor(usrConfirmou, parcela.codigo_empresa, parcela.codigo_obra, parcela.numero_processo, parcela.numero_parcela) Then
                                Return False
                            End If
                        Else
                            If Not DesaprovarPermissaoDvqValor(usrConfirmou, parcela.codigo_empresa, parcela.codigo_obra, parcela.numero_processo, parcela.numero_parcela) Then
                                Return False
                            End If
                        End If
                    Else
                        If aprovaDVQ.Equals("A") Then
                            MensagemDeValidacao = "Está tentando aprovar uma parcela que se encontra aprovada. Verifique se o status_v da parcela está informado corretamente."
                        Else
                            MensagemDeValidacao = "Está tentando desaprovar uma parcela que se encontra desaprovada. Verifique se o status_v da parcela está informado corretamente."
                        End If

                        Return False
                    End If
                Case "Q"
                    'QUANTIDADE
                    If Not parcela.status_q.Equals(aprovaDVQ) Then
                        If Not ValidarDvqPorQtde(usrConfirmou, sobreporPermissao, aprovaDVQ, parcela) Then
                            Return False
                        End If

                        If aprovado Then
                            ' Only quantity approval triggers the anticipated-process update;
                            ' aprovaDVQ is always "A" here, so Inclusao is passed.
                            If Me.AprovarPermissaoDvqQtde(usrConfirmou, parcela.codigo_empresa, parcela.codigo_obra, parcela.numero_processo, parcela.numero_parcela) Then
                                AtualizarDVQProcessoPagamentoParaAntecipado(usrConfirmou, parcela.codigo_empresa, parcela.codigo_obra, parcela.numero_processo _
                                                                                                                             , parcela.numero_parcela, IIf("a".Equals(aprovaDVQ.ToLower), EnumPermissaoUAU.Inclusao, EnumPermissaoUAU.Exclusao) _
                                                                                                                             , parcela.tipo_DocProcesso, CType(parcela.adiantamento_parcela, Boolean), blnAtualizaAnexo)
                            Else
                                Return False
                            End If
                        Else
                            If Not DesaprovarPermissaoDvqQtde(usrConfirmou, parcela.codigo_empresa, parcela.codigo_obra, parcela.numero_processo, parcela.numero_parcela) Then
                                Return False
                            End If
                        End If
                    Else
                        If aprovaDVQ.Equals("A") Then
                            MensagemDeValidacao = "Está tentando aprovar uma parcela que se encontra aprovada. Verifique se o status_q da parcela está informado corretamente."
                        Else
                            MensagemDeValidacao = "Está tentando desaprovar uma parcela que se encontra desaprovada. Verifique se o status_q da parcela está informado corretamente."
                        End If

                        Return False
                    End If
            End Select
        Catch ex As Exception
            Throw
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Verifica se deve alterar os status de DVQ no banco de dados. 
    ''' </summary>
    ''' <param name="DVQAtual">Por referência: Código que define os status de DVQ da parcela.</param>
    ''' <param name="DVQAnterior">Por referência: Código que define os status de DVQ da parcela.</param>
    ''' <returns>Boolean, False quando alguma mensagem é carregada ou quando não existe mudança de status do DVQ.</returns>
    Public Function ValidarAprovacaoDVQPorData(ByVal usrConfirmou As String, sobreporPermissao As Boolean, parcela As ParcelaDVQ _
                                               , ByRef DVQAtual As String, ByRef DVQAnterior As String) As Boolean
        ' Applies the date part of the rules in MontarSqlDVQ_CONFIRMADO to the two caller strings
        ' instead of building SQL: D stays in DVQAtual when the date should end approved and in
        ' DVQAnterior when it was approved before. Example: both "DVQ", status_d "A" and a passing
        ' check give DVQAtual "DVQ", DVQAnterior "VQ" and True; status_d "D" with a failing check
        ' keeps D in both and returns False. Any status other than "", "A" or "D" changes nothing
        ' and returns False.
        Dim houveAlteracaoDVQ As Boolean = False
        MensagemDeValidacao = String.Empty

        ' An empty status means no decision for the date, so D is removed from both strings and no
        ' difference shows.
        If parcela.status_d.Equals("") Then
            DVQAtual = Replace(DVQAtual, "D", "")
            DVQAnterior = Replace(DVQAnterior, "D", "")
        ElseIf parcela.status_d.Equals("A") OrElse parcela.status_d.Equals("D") Then
            If Not ValidarDvqPorData(usrConfirmou, sobreporPermissao, parcela.status_d, parcela) Then
                If parcela.status_d.Equals("A") Then
                    DVQAtual = Replace(DVQAtual, "D", "")
                    DVQAnterior = Replace(DVQAnterior, "D", "")
                End If
            Else
                houveAlteracaoDVQ = True
                If parcela.status_d.Equals("D") Then
                    DVQAtual = Replace(DVQAtual, "D", "")
                Else
                    DVQAnterior = Replace(DVQAnterior, "D", "")
                End If
            End If
        End If

        Return houveAlteracaoDVQ
    End Function

    ''' <summary>
    ''' Starts from the full set "DVQ" and removes each letter whose dimension should end
    ''' unapproved, so the result is the complete new Conf_Proc value. Per dimension, status ""
    ''' drops the letter without a stamp; "A" keeps it if the check passes and drops it if not; "D"
    ''' drops it if the check passes and keeps it if not. Example: status_d "A" passing, status_v ""
    ''' and status_q "D" passing give "D" with date and quantity stamps.
    ''' </summary>
    Public Function MontarSqlDVQ_CONFIRMADO(ByVal usrConfirmou As String, sobreporPermissao As Boolean, parcela As ParcelaDVQ) As String
        Dim dvq As String = "DVQ"

        Dim alterouData As Boolean = False
        Dim alterouValor As Boolean = False
        Dim alterouQtde As Boolean = False

        Dim errosDvq As New StringBuilder
        Dim sql As New StringBuilder

        Try

            If parcela.status_d.Equals("") Then
                dvq = Replace(dvq, "D", "")
            ElseIf parcela.status_d.Equals("A") OrElse parcela.status_d.Equals("D") Then
                If Not ValidarDvqPorData(usrConfirmou, sobreporPermissao, parcela.status_d, parcela) Then
                    If parcela.status_d.Equals("A") Then
                        dvq = Replace(dvq, "D", "")
                    End If
                    ' The validator leaves its reason in MensagemDeValidacao, so it is collected
                    ' at once before the next check overwrites it.
                    errosDvq.Append(MensagemDeValidacao)
                Else
                    alterouData = True
                    If parcela.status_d.Equals("D") Then
                        dvq = Replace(dvq, "D", "")
                    End If
                End If
            End If

            If parcela.status_v.Equals("") Then
                dvq = Replace(dvq, "V", "")
            ElseIf parcela.status_v.Equals("A") OrElse parcela.status_v.Equals("D") Then
                If Not ValidarDvqPorValor(usrConfirmou, sobreporPermissao, parcela.status_v, parcela) Then
                    If parcela.status_v.Equals("A") Then
                        dvq = Replace(dvq, "V", "")
                    End If
                    ' Messages are joined with line breaks, with none before the first.
                    If errosDvq.ToString.Length > 0 Then
                        errosDvq.Append(vbNewLine)
                    End If
                    errosDvq.Append(MensagemDeValidacao)
                Else
                    alterouValor = True
                    If parcela.status_v.Equals("D") Then
                        dvq = Replace(dvq, "V", "")
                    End If
                End If
            End If

            If parcela.status_q.Equals("") Then
                dvq = Replace(dvq, "Q", "")
            ElseIf parcela.status_q.Equals("A") OrElse parcela.status_q.Equals("D") Then
                If Not ValidarDvqPorQtde(usrConfirmou, sobreporPermissao, parcela.status_q, parcela) Then
                    If parcela.status_q.Equals("A") Then
                        dvq = Replace(dvq, "Q", "")
                    End If
                    If errosDvq.ToString.Length > 0 Then
                        errosDvq.Append(vbNewLine)
                    End If
                    errosDvq.Append(MensagemDeValidacao)
                Else
                    alterouQtde = True
                    If parcela.status_q.Equals("D") Then
                        dvq = Replace(dvq, "Q", "")
                    End If
                End If
            End If

            ' No statement is produced when no dimension passed its check, and the method then
            ' returns an empty string.
            If alterouData OrElse alterouValor OrElse alterouQtde Then
                sql.Append(MontarSqlAtualizarAprovacaoDvq(usrConfirmou, parcela.codigo_empresa, parcela.codigo_obra, parcela.numero_processo _
                                                                , parcela.numero_parcela, dvq, alterouData, alterouValor _
                                                                , alterouQtde)).Append(";")
            End If

            ' The anticipated-process SQL follows the parcel update, and each statement ends with
            ' ";" so the whole batch can run as one command; status_q "A" in either case gives
            ' Inclusao.
            If alterouQtde Then
                'verificar se é uma inclusão para ser alterado para antecipado
                sql.Append(MontarSqlAtualizarProcessoPgtoParaAntecipado(usrConfirmou, parcela.codigo_empresa, parcela.codigo_obra, parcela.numero_processo _
                                                                                            , parcela.numero_parcela, IIf("a".Equals(parcela.status_q.ToLower), EnumPermissaoUAU.Inclusao, EnumPermissaoUAU.Exclusao) _
                                                                                            , parcela.tipo_DocProcesso, CType(parcela.adiantamento_parcela, Boolean))).Append(";")
            End If

            ' Failures are signalled by a non-empty MensagemDeValidacao, even when SQL was
            ' produced for other dimensions.
            MensagemDeValidacao = errosDvq.ToString

            Return sql.ToString

        Catch ex As Exception
            Throw
        Finally
            errosDvq = Nothing
            sql = Nothing
        End Try

    End Function


    Public Function ValidarDvqPorData(ByVal usrConfirmou As String, SobreporPermissao As Boolean, aprovaDVQ As String, parcela As ParcelaDVQ) As Boolean
        ' A disapproval is refused when the date was last confirmed by a different user, unless
        ' sobreporPermissao is set; only usrConfirmou is upper-cased, which matches names stored
        ' upper-cased by the updates above. The permission check then gets Inclusao for "A" or "a"
        ' and Exclusao for anything else, together with the process status.
        If aprovaDVQ.Equals("D") AndAlso Not SobreporPermissao _
        AndAlso Not String.IsNullOrEmpty(parcela.usuarioStatus_d) AndAlso Not usrConfirmou.ToUpper.Equals(parcela.usuarioStatus_d) Then
            MensagemDeValidacao = "Parcelas aprovadas por outro usuário não são desaprovadas em grupo."
            Return False
        End If

        If Not Me.ValidarPermissaoDvqData(usrConfirmou, parcela.codigo_empresa, parcela.codigo_obra,
                                              parcela.status_processo, IIf("a".Equals(aprovaDVQ.ToLower), EnumPermissaoUAU.Inclusao, EnumPermissaoUAU.Exclusao)) Then
            Return False
        End If

        ' Cleared on success so the value read afterwards reflects only failures.
        MensagemDeValidacao = String.Empty

        Return True
    End Function

    ''' <summary>
    ''' Verifica os argumentos obrigatórios
    ''' </summary>
    Private Sub ValidarArgumentosDVQ(ByVal usrConfirmou As String, ByVal dvq As String, ByVal parcela As ParcelaDVQ)
        ' Each failing check throws ArgumentException; zero counts as missing for the numeric
        ' keys, and null or empty for the strings.
        If String.IsNullOrEmpty(usrConfirmou) Then
            Throw New ArgumentException("Usuário não informado.")
        End If

        If String.IsNullOrEmpty(dvq) Then
            Throw New ArgumentException("Tipo de aprovação não informada.")
        End If

        If parcela.codigo_empresa = 0 Then
            Throw New ArgumentException("Empresa não informada.")
        End If

        If String.IsNullOrEmpty(parcela.codigo_obra) Then
            Throw New ArgumentException("Obra não informada.")
        End If

        If parcela.numero_processo = 0 Then
            Throw New ArgumentException("Processo não informado.")
        End If

        If parcela.numero_parcela = 0 Then
            Throw New ArgumentException("Parcela não informada.")
        End If

    End Sub

    Public Function ValidarDvqPorValor(ByVal usrConfirmou As String, SobreporPermissao As Boolean, aprovaDVQ As String, parcela As ParcelaDVQ) As Boolean
        ' Same user rule as the date check, followed by a permission check that also takes the
        ' department and a parcel-level check that takes the company name, process status and
        ' parcel value; the first failure returns False with the message left by the failing call.
        If aprovaDVQ.Equals("D") AndAlso Not SobreporPermissao _
        AndAlso Not String.IsNullOrEmpty(parcela.usuarioStatus_v) AndAlso Not usrConfirmou.ToUpper.Equals(parcela.usuarioStatus_v) Then
            MensagemDeValidacao = "Parcelas aprovadas por outro usuário não são desaprovadas em grupo."
            Return False
        End If

        If Not Me.ValidarPermissaoDvqValor(usrConfirmou, parcela.codigo_empresa, parcela.codigo_obra _
                                               , parcela.numero_processo, IIf("a".Equals(aprovaDVQ.ToLower), EnumPermissaoUAU.Inclusao, EnumPermissaoUAU.Exclusao) _
                                               , parcela.codigo_departamento) Then
            Return False
        End If

        If Not ValidarPermissaoDvqValorParcela(usrConfirmou, parcela.codigo_empresa, parcela.codigo_obra, parcela.numero_processo _
                                                      , parcela.numero_parcela, parcela.nome_empresa, parcela.status_processo, parcela.valor_parcela) Then
            Return False
        End If

        MensagemDeValidacao = String.Empty

        Return True
    End Function


End Class
