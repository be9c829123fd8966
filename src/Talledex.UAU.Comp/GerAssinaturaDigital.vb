' Manages links between business records (people, payment processes, sales and sale-history
' entries) and digital-signature envelopes, with SeniorSign as the external signing service.
' Callers can check whether a link exists, whether the SeniorSign integration is enabled, and
' delete a link. Deletion first reads the linked envelopes, then checks an advanced integration
' option, may cancel the envelopes through the shared Envelopes instance, deletes the link rows
' and records an audit event. Queries are built as text, and key parts go through SqlNumero or
' SqlEscape before being embedded. Exceptions from the database or the signing service reach the
' caller unchanged.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DocumentosDigitais.SeniorSign
Imports Talledex.UAU.Repositorio
Imports System.Text

''' <summary>
''' ComClassAttribute exposes the public members to COM clients, which need the parameterless
''' constructor below.
''' </summary>
<ComClass()>
Public Class GerAssinaturaDigital

    ''' <summary>
    ''' Created once per instance and used only by ExcluirVinculoProcesso to cancel envelopes at
    ''' SeniorSign.
    ''' </summary>
    Private ReadOnly envelopesSenior As DocumentosDigitais.SeniorSign.Envelopes

    Sub New()
        envelopesSenior = New DocumentosDigitais.SeniorSign.Envelopes
    End Sub

    ''' <summary>
    ''' ExcluirVinculoProcesso embeds these values as Processo_ioa in its option query, where 1
    ''' (GERAL) is the fallback process; ExisteConfigSeniorSign checks process 1 as well.
    ''' </summary>
    Public Enum enTipoProcessoVinculoAssinatura
        GERAL = 1
        VENDA = 2
        CESSAODIREITO = 3
        DISTRATO = 4
        RENEGOCIACAO = 5
        PESSOA = 6
        PAGAMENTO = 7
    End Enum

    ''' <summary>
    ''' Returns True when at least one link row matches the pipe-separated key, and False for an
    ''' unhandled type code or no match.
    ''' </summary>
    Public Function ExisteVinculoProcesso(ByVal tipoProcesso As Integer, ByVal chaveProcesso As String) As Boolean
        Dim De As New SqlClientEntity
        Dim RSMaster As UAUADODB.Recordset = Nothing
        Dim strSql As New StringBuilder
        Dim aryChaveProcesso As String()
        Try
            ' A key with fewer parts than the chosen case reads throws IndexOutOfRangeException,
            ' which is rethrown; codes 2 and 3 need three parts.
            aryChaveProcesso = Split(chaveProcesso, "|")
            ' This method takes its own integer codes, 1 for person, 2 for payment and 3 for sale,
            ' rather than the enum values.
            Select Case tipoProcesso
                Case 1
                    strSql.Append("SELECT 1 FROM EnvelopeProcessoVincPessoa WHERE CodPes_envp = ").Append(SqlNumero(aryChaveProcesso(0)))
                Case 2
                    strSql.Append("SELECT 1 FROM EnvelopeProcessoVincPgto WHERE Empresa_epvp = ").Append(SqlNumero(aryChaveProcesso(0))).Append(" AND Obra_epvp = '").Append(SqlEscape(aryChaveProcesso(1))).Append("'").Append(" AND Processo_epvp = ").Append(SqlNumero(aryChaveProcesso(2)))
                Case 3
                    strSql.Append("SELECT 1 FROM EnvelopeProcessoVincVenda WHERE Empresa_epvv = ").Append(SqlNumero(aryChaveProcesso(0))).Append(" AND Obra_epvv = '").Append(SqlEscape(aryChaveProcesso(1))).Append("'").Append(" AND Venda_epvv = ").Append(SqlNumero(aryChaveProcesso(2)))
                Case Else
                    Return False
            End Select

            ' A non-numeric key part becomes NULL through SqlNumero, and under standard SQL
            ' comparison rules that matches no row, so the result is False.
            RSMaster = De.ExecuteSql(strSql.ToString())
            If RSMaster.EOF Then Return False

            ' Assigning the function name sets the return value; control then falls through to the
            ' end of the function.
            ExisteVinculoProcesso = True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True only when the SeniorSign integration has a config row and its advanced option
    ''' 'habilitado' is 'True' for process 1.
    ''' </summary>
    Public Function ExisteConfigSeniorSign() As Boolean
        Dim BE As New SqlClientEntity
        Dim RSMaster As UAUADODB.Recordset = Nothing
        Dim strSql As New StringBuilder
        Try
            strSql.Append(" SELECT 1 ")
            strSql.Append(" FROM IntegracaoOpcoesAvancadas WHERE Servico_ioa IN ( ")
            ' The subquery yields either 'SeniorSign' or no row, because the inner join needs a
            ' config row. With no row, IN matches nothing and the method returns False.
            strSql.Append(" SELECT TOP 1 IT.Nome_int ")
            strSql.Append(" FROM Integracao IT INNER JOIN IntegracaoConfig IG ON IT.Num_int = IG.NumInt_intc  ")
            strSql.Append(" WHERE Nome_int = 'SeniorSign' ")
            strSql.Append(" ORDER BY IT.Num_int DESC) ")
            strSql.Append(" AND (NomeConfig_ioa = 'habilitado' AND ValorConfig_ioa = 'True' AND Processo_ioa = 1) ")
            RSMaster = BE.ExecuteSql(strSql.ToString())

            Return Not RSMaster.EOF
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Se o vinculo estiver no envelope como pendente de assinatura, ou seja, com Status_env = 5, ocorrerá o seu cancelamento,
    ''' sujeito a parâmetro da integração 
    ''' </summary>
    ''' <param name="tipoProcesso">
    ''' Processos:
    ''' 2: VENDA;
    ''' 3: CESSAODIREITO;
    ''' 4: DISTRATO;
    ''' 5: RENEGOCIACAO;
    ''' </param>
    ''' <param name="chaveProcesso">Chaves do processo, exemplo para venda: Empresa|NumObra|NumVenda</param>
    ''' <param name="strMensagemRetorno">Caso não possa realizar o cancelamento do vinculo, será enviado a mensagem para ser exibido ao usuário</param>
    Public Function ExcluirVinculoProcesso(ByVal tipoProcesso As enTipoProcessoVinculoAssinatura, ByVal chaveProcesso As String, strUsuario As String, ByRef strMensagemRetorno As String) As Boolean
        Dim BE As New SqlClientEntity
        Dim RSMaster As UAUADODB.Recordset = Nothing
        Dim strSql As New StringBuilder
        Dim aryChaveProcesso As String()
        ' Stays "." unless envelopes are cancelled, and ends the audit description.
        Dim strComplementoDescricao As String = "."
        Try
            aryChaveProcesso = Split(chaveProcesso, "|")

            strSql.Clear()
            ' Every branch selects the same three columns, so the reading loop works for any
            ' process type.
            Select Case tipoProcesso
                Case enTipoProcessoVinculoAssinatura.PESSOA
                    strSql.AppendLine("SELECT e.NumEnv_envp AS NumEnv, env.NumExterno_env, env.Status_env ")
                    strSql.AppendLine("FROM EnvelopeProcessoVincPessoa e ")
                    strSql.AppendLine("JOIN Envelopes env ON env.Num_env = e.NumEnv_envp ")
                    strSql.AppendLine("WHERE CodPes_envp = " & SqlNumero(CStr(aryChaveProcesso(0))))
                Case enTipoProcessoVinculoAssinatura.PAGAMENTO
                    strSql.AppendLine("SELECT e.NumEnv_epvp AS NumEnv, env.NumExterno_env, env.Status_env")
                    strSql.AppendLine("FROM EnvelopeProcessoVincPgto e ")
                    strSql.AppendLine("JOIN Envelopes env ON env.Num_env = e.NumEnv_epvp ")
                    strSql.AppendLine("WHERE Empresa_epvp = " & SqlNumero(CStr(aryChaveProcesso(0))) & " ")
                    strSql.AppendLine("AND Obra_epvp = '" & SqlEscape(CStr(aryChaveProcesso(1))) & "' ")
                    strSql.AppendLine("AND Processo_epvp = " & SqlNumero(CStr(aryChaveProcesso(2))))
                Case enTipoProcessoVinculoAssinatura.VENDA
                    strSql.AppendLine("SELECT e.NumEnv_epvv AS NumEnv, env.NumExterno_env, env.Status_env ")
                    strSql.AppendLine("FROM EnvelopeProcessoVincVenda e ")
                    strSql.AppendLine("JOIN Envelopes env ON env.Num_env = e.NumEnv_epvv ")
                    strSql.AppendLine("WHERE Empresa_epvv = " & SqlNumero(CStr(aryChaveProcesso(0))) & " ")
                    strSql.AppendLine("AND Obra_epvv = '" & SqlEscape(CStr(aryChaveProcesso(1))) & "' ")
                    strSql.AppendLine("AND Venda_epvv = " & SqlNumero(CStr(aryChaveProcesso(2))))
                ' GERAL, CESSAODIREITO, DISTRATO and RENEGOCIACAO land here and need a fourth key
                ' part, the sale history number, e.g. "1|OBRA1|25|3".
                Case Else
                    strSql.AppendLine("SELECT e.NumEnv_epvv AS NumEnv, env.NumExterno_env, env.Status_env ")
                    strSql.AppendLine("FROM EnvelopeProcessoVincVenda e ")
                    strSql.AppendLine("JOIN Envelopes env ON env.Num_env = e.NumEnv_epvv ")
                    strSql.AppendLine("WHERE Empresa_epvv = " & SqlNumero(CStr(aryChaveProcesso(0))) & " ")
                    strSql.AppendLine("AND Obra_epvv = '" & SqlEscape(CStr(aryChaveProcesso(1))) & "' ")
                    strSql.AppendLine("AND Venda_epvv = " & SqlNumero(CStr(aryChaveProcesso(2))) & " ")
                    strSql.AppendLine("AND NumVendHist_epvv = " & SqlNumero(CStr(aryChaveProcesso(3))))
            End Select

            RSMaster = BE.ExecuteSql(strSql.ToString())
            Dim NumExterno As String = ""
            Dim statusEnvelope As Integer
            Dim listaNumExterno As New System.Collections.Generic.List(Of String)
            Dim todosPendentes As Boolean = True
            If Not RSMaster Is Nothing AndAlso Not RSMaster.EOF Then
                ' Every matching row is read, so the status of each linked envelope decides
                ' cancellation. The DELETE below removes every matching row.
                Do While Not RSMaster.EOF
                    NumExterno = CStr(RSMaster.Fields("NumExterno_env").Value)
                    statusEnvelope = CInt(RSMaster.Fields("Status_env").Value)
                    ' Several link rows can share one external envelope, so each external number
                    ' is kept once and cancelled at most once.
                    If Not listaNumExterno.Contains(NumExterno) Then listaNumExterno.Add(NumExterno)
                    If statusEnvelope <> 5 Then todosPendentes = False
                    RSMaster.MoveNext()
                Loop
            Else
                ' With no linked envelope nothing is deleted or logged, and strMensagemRetorno is
                ' left as the caller passed it.
                Return False
            End If

            strSql.Clear()
            ' Reads 'CancelarEnvelopeVinculo' for this process if the process itself has
            ' 'habilitado' = 'True', otherwise for process 1. Example: VENDA (2) without an
            ' enabled row for process 2 uses process 1's setting.
            strSql.AppendLine("SELECT ValorConfig_ioa ")
            strSql.AppendLine("FROM IntegracaoOpcoesAvancadas ")
            strSql.AppendLine("WHERE NomeConfig_ioa = 'CancelarEnvelopeVinculo' AND ")
            strSql.AppendLine("Processo_ioa = (SELECT CASE WHEN EXISTS (SELECT 1 ")
            strSql.AppendLine("FROM IntegracaoOpcoesAvancadas ")
            strSql.AppendLine("WHERE NomeConfig_ioa = 'habilitado' AND ")
            strSql.AppendLine("Processo_ioa IN (" & CInt(tipoProcesso) & ") AND ValorConfig_ioa = 'True') ")
            strSql.AppendLine("THEN " & CInt(tipoProcesso) & " ELSE 1 END);")

            RSMaster = BE.ExecuteSql(strSql.ToString())
            ' A missing row or a false value skips cancellation, and the link is still deleted.
            If Not RSMaster Is Nothing AndAlso Not RSMaster.EOF AndAlso CBool(RSMaster.Fields("ValorConfig_ioa").Value) Then
                ' Envelopes are cancelled only when all are in status 5 (pending). Any other
                ' status stops here with a message, before the DELETE, so the links stay in place.
                If (todosPendentes) Then
                    ' If a cancellation throws, the DELETE is never reached, and envelopes
                    ' cancelled earlier in this loop stay cancelled.
                    For Each numExternoEnvelope As String In listaNumExterno
                        envelopesSenior.CancelandoEnvelope(numExternoEnvelope, "Cancelamento automático, após exclusão do vínculo.")
                    Next
                    strComplementoDescricao = ", e o envelope foi cancelado."
                Else
                    strMensagemRetorno = "Não foi possível cancelar o envelope, pois ele não está no status 5 - Pendente. "
                    Return False
                End If
            End If

            strSql.Clear()
            ' VENDA deletes by company, project and sale without the history number, so all
            ' history rows of that sale go; the history types also match NumVendHist_epvv.
            Select Case tipoProcesso
                Case enTipoProcessoVinculoAssinatura.PESSOA
                    strSql.Append("DELETE FROM EnvelopeProcessoVincPessoa WHERE CodPes_envp = " & SqlNumero(CStr(aryChaveProcesso(0))))
                Case enTipoProcessoVinculoAssinatura.PAGAMENTO
                    strSql.Append("DELETE FROM EnvelopeProcessoVincPgto WHERE Empresa_epvp = " & SqlNumero(CStr(aryChaveProcesso(0))) & " AND Obra_epvp = '" & SqlEscape(CStr(aryChaveProcesso(1))) & "' AND Processo_epvp = " & SqlNumero(CStr(aryChaveProcesso(2))))
                Case enTipoProcessoVinculoAssinatura.VENDA
                    strSql.Append("DELETE FROM EnvelopeProcessoVincVenda WHERE Empresa_epvv = " & SqlNumero(CStr(aryChaveProcesso(0))) & " AND Obra_epvv = '" & SqlEscape(CStr(aryChaveProcesso(1))) & "' AND Venda_epvv = " & SqlNumero(CStr(aryChaveProcesso(2))))
                Case enTipoProcessoVinculoAssinatura.CESSAODIREITO,
                     enTipoProcessoVinculoAssinatura.DISTRATO,
                     enTipoProcessoVinculoAssinatura.RENEGOCIACAO
                    strSql.Append("DELETE FROM EnvelopeProcessoVincVenda WHERE Empresa_epvv = " & SqlNumero(CStr(aryChaveProcesso(0))) & " AND Obra_epvv = '" & SqlEscape(CStr(aryChaveProcesso(1))) & "' AND Venda_epvv = " & SqlNumero(CStr(aryChaveProcesso(2))) & " AND NumVendHist_epvv = " & SqlNumero(CStr(aryChaveProcesso(3))))
            End Select

            BE.ExecuteSql(strSql.ToString())


            ' Builds the event key from the parts. For example, VENDA "1|OBRA1|25" gives "VENDAS
            ' 25-OBRA1", and DISTRATO "1|OBRA1|25|3" gives "VENDAS 25-OBRA1-3".
            Dim descricaoProcessoVinculado As String = ""
            Select Case tipoProcesso
                Case enTipoProcessoVinculoAssinatura.PESSOA
                    descricaoProcessoVinculado = String.Format("PESSOAS {0}", aryChaveProcesso(0))
                Case enTipoProcessoVinculoAssinatura.PAGAMENTO
                    descricaoProcessoVinculado = String.Format("PROCESSO {0}-{1}", aryChaveProcesso(2), aryChaveProcesso(1))
                Case enTipoProcessoVinculoAssinatura.VENDA
                    descricaoProcessoVinculado = String.Format("VENDAS {0}-{1}", aryChaveProcesso(2), aryChaveProcesso(1))
                Case enTipoProcessoVinculoAssinatura.CESSAODIREITO, enTipoProcessoVinculoAssinatura.DISTRATO, enTipoProcessoVinculoAssinatura.RENEGOCIACAO
                    descricaoProcessoVinculado = String.Format("VENDAS {0}-{1}-{2}", aryChaveProcesso(2), aryChaveProcesso(1), aryChaveProcesso(3))
            End Select

            ' Logged only after the DELETE has run. The description says whether envelopes were
            ' cancelled.
            GravaEventos(descricaoProcessoVinculado, "Ass. Digital", "Exclusão", "Vínculo com processo", String.Format("O vínculo com o envelope foi excluído{0}", strComplementoDescricao), strUsuario)

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Doubles each single quote so the value stays inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil.
    ''' </summary>
    Private Function SqlEscape(ByVal value As String) As String
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Only a value parsed as Long reaches the SQL, re-rendered from the number, e.g. " 42 "
    ''' becomes "42". Anything unparsable, including out-of-range digits, becomes the literal NULL.
    ''' </summary>
    Private Function SqlNumero(ByVal value As String) As String
        Dim numero As Long
        If Long.TryParse(value, numero) Then Return numero.ToString()
        Return "NULL"
    End Function

    ''' <summary>
    ''' Writes one audit row through GerEventos, stamped with the current date and time.
    ''' </summary>
    Private Sub GravaEventos(ByVal chave As String, ByVal objeto As String, ByVal evento As String, ByVal origem As String, ByVal descricao As String, ByVal Usuario As String)
        Dim ObjGerEvento As New GerEventos
        Dim ObjNewEventos As New EventosInfo
        Try
            ObjNewEventos.Chave_ev = chave
            With ObjNewEventos
                ' Left keeps at most the first n characters, so object and event are limited to
                ' 15, user to 8 and origin to 30. Nothing becomes an empty string, while the key
                ' and description are not shortened.
                .Objeto_ev = If(objeto IsNot Nothing, Left(objeto, 15), "")
                .Data_ev = Date.Today
                .Hora_ev = TimeOfDay
                .Evento_ev = If(evento IsNot Nothing, Left(evento, 15), "")
                .Usuario_ev = If(Usuario IsNot Nothing, Left(Usuario, 8), "")
                .Origem_ev = If(origem IsNot Nothing, Left(origem, 30), "")
                .Descricao_ev = If(descricao IsNot Nothing, descricao, "")
            End With

            ObjGerEvento.InserirEventos(ObjNewEventos)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
