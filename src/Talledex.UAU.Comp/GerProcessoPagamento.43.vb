' Validates and records the D, V and Q confirmations on payment-process installments stored in
' Parc_Proc. The validators check module permissions, authority limits, department membership,
' month closing and paid or delivered state, and leave their refusal text in MensagemDeValidacao
' when they return False. The writers build UPDATE statements that add or strip a letter in
' Conf_Proc and stamp the confirming user and time. Their WHERE clauses require the current letter
' state, so a row another user already changed gives zero affected rows and a message instead of a
' second write. Validators and writers are separate public calls, and the class shares no state
' between them beyond MensagemDeValidacao.
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.Comp.Seguranca
Imports UAU.Dal.Contracts

Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' Decides whether the user may approve the value (V). The FIV permission is always checked.
    ''' The FIVAP permission and department membership are only checked when the general setting
    ''' WPermissaoEspecialDVQ is "Sim" and the process came from the payment assistant. All three
    ''' flags start True, and the result is their conjunction. Later failures overwrite the message.
    ''' Example: FIV granted, setting on, FIVAP denied and department mismatched returns False with
    ''' only the department text.
    ''' </summary>
    Public Function ValidarPermissaoDvqValor(usrConfirmou As String, codigoEmpresa As Integer, codigoObra As String, numeroProcesso As Integer, operacao As EnumPermissaoUAU, codigoDepartamento As String) As Boolean
        Dim permissaoFIVT As Boolean = True
        Dim permissaoFIVAP As Boolean = True
        Dim permissaoFIVDPS As Boolean = True

        Dim validadePermissao As New Seguranca.ValidadePermissao()
        Dim gerPermissoes As New GerPermissoes()
        Dim gerParamConfig As New GerConfiguracoesUAU()

        Try

            ' Cleared first so that a fully permitted user leaves an empty message, because no
            ' success branch below resets it.
            Me.MensagemDeValidacao = String.Empty

            Dim usuarioPossuiPermissao As New Seguranca.ValidadePermissao

            usuarioPossuiPermissao = gerPermissoes.UsuarioPossuiPermissao(usrConfirmou, codigoEmpresa, codigoObra, "FIV", operacao)

            If usuarioPossuiPermissao.TemPermissao Then
                permissaoFIVT = True
            Else
                permissaoFIVT = False
                Me.MensagemDeValidacao = "Você não possui permissão suficiente no programa FIV."
            End If

            ' AndAlso means the payment-assistant lookup, made on a fresh GerProcessoPagamento
            ' instance, only runs when the setting equals "Sim" exactly.
            If (gerParamConfig.ConsultarConfigGerais("ConfGeral", "WPermissaoEspecialDVQ", "Não") = "Sim") AndAlso
                (New GerProcessoPagamento().ProcessoFoiGeradoPeloAssistentePagamento(codigoEmpresa, codigoObra, numeroProcesso)) Then

                usuarioPossuiPermissao = gerPermissoes.UsuarioPossuiPermissao(usrConfirmou, codigoEmpresa, codigoObra, "FIVAP", operacao)

                If usuarioPossuiPermissao.TemPermissao Then
                    permissaoFIVAP = True
                Else
                    permissaoFIVAP = False
                    Me.MensagemDeValidacao = "Você não possui permissão suficiente no programa FIVAP." & vbCrLf & _
                                             " Essa permissão está sendo exigida porque a opção ""Exigir permissão (FIVAP) especial para aprovar valor em processos do assistente de pagamento.""" & _
                                             " foi marcada nas configurações gerais do sistema."
                End If

                Dim gerUsuarios As New GerUsuarios()

                ' The department check is driven by codigoDepartamento. The message tells the user
                ' that a blank process department also fails, depending on how
                ' UsuarioPertenceAoDepartamento treats it.
                If gerUsuarios.UsuarioPertenceAoDepartamento(usrConfirmou, codigoDepartamento) Then
                    permissaoFIVDPS = True
                Else
                    permissaoFIVDPS = False
                    Me.MensagemDeValidacao = "Para aprovar valor o departamento do processo deverá estar preenchido e o " & vbCrLf &
                                             "usuário " & usrConfirmou & " pertencer ao mesmo departamento do processo de pagamento."
                End If

            End If

            gerParamConfig = Nothing
            gerPermissoes = Nothing

            ' Non-short-circuit And on Booleans: any single False flag makes the approval fail.
            Return permissaoFIVT And permissaoFIVAP And permissaoFIVDPS
        Catch ex As Exception

            ' Bare Throw rethrows with the original stack trace, so callers see the repository or
            ' permission error unchanged.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Validates changing the date confirmation (D). The installment must still have status 0, and
    ''' the user needs FID permission for the requested operation. On success the message is
    ''' cleared.
    ''' </summary>
    Public Function ValidarPermissaoDvqData(usrConfirmou As String, codigoEmpresa As Integer, codigoObra As String, StatusParcela As Integer,
                                            operacao As EnumPermissaoUAU) As Boolean

        Dim validadePermissao As New Seguranca.ValidadePermissao()
        Dim permissaoFID As Boolean

        Dim gerPermissoes As New GerPermissoes()

        Try

            ' Any nonzero status means the installment is already confirmed for payment issuance,
            ' so the check refuses without querying permissions.
            If Not StatusParcela.Equals(0) Then
                Me.MensagemDeValidacao = "Processo já confirmado para emissão de pagamento. Não poderá alterar DVQ."
                Return False
            End If

            Dim usuarioPossuiPermissao As New Seguranca.ValidadePermissao

            usuarioPossuiPermissao = gerPermissoes.UsuarioPossuiPermissao(usrConfirmou, codigoEmpresa, codigoObra, "FID", operacao)

            If usuarioPossuiPermissao.TemPermissao Then
                permissaoFID = True
                Me.MensagemDeValidacao = String.Empty
            Else
                permissaoFID = False
                Me.MensagemDeValidacao = "Você não possui permissão suficiente no programa FID."
            End If

            gerPermissoes = Nothing

            Return permissaoFID

        Catch ex As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Validates changing the quantity confirmation (Q) at process level. FIQ permission is
    ''' required for any operation. For Exclusao, the method also walks every ItemProcSI row of the
    ''' process and refuses when any item's planning month is already closed.
    ''' </summary>
    Public Function ValidarPermissaoDvqQtde(usrConfirmou As String, codigoEmpresa As Integer, codigoObra As String, numeroProcesso As Integer,
                                            operacao As EnumPermissaoUAU) As Boolean

        Dim validadePermissao As New Seguranca.ValidadePermissao()

        Dim gerPermissoes As New GerPermissoes()
        Dim regrasGerVolta As New GerVolta
        Dim tblItemProcSI As New Repositorio.ItemProcSI

        Try

            If Not gerPermissoes.UsuarioPossuiPermissao(usrConfirmou, codigoEmpresa, codigoObra, "FIQ", operacao).TemPermissao Then
                Me.MensagemDeValidacao = "Você não possui permissão suficiente no programa FIQ."
                gerPermissoes = Nothing
                Return False
            End If

            If operacao = EnumPermissaoUAU.Exclusao Then

                With tblItemProcSI
                    .Where.Empresa_itsi.Value = codigoEmpresa
                    .Where.Obra_itsi.Value = codigoObra
                    .Where.NumProc_itsi.Value = numeroProcesso
                    ' "AND" combines the three Where filters, so only the items of this company,
                    ' work and process are loaded.
                    .Query.Load("AND")

                    ' An empty result skips the loop and the removal is allowed.
                    Do While Not tblItemProcSI.DefaultView.EOF

                        ' Each item carries its own PLMes_itsi, so one closed month among several
                        ' items is enough to block removing Q.
                        If regrasGerVolta.RealizouFechamento(GerVolta.TipoVolta.Mes, codigoEmpresa, codigoObra, tblItemProcSI.PLMes_itsi, True) Then
                            Me.MensagemDeValidacao = "Já foi realizado o Fechamento de mês deste processo, não será possível retirar a confirmação de quantidade!"
                            regrasGerVolta = Nothing
                            Return False
                        End If
                        ' Advancing the view is what ends the loop; without it the same row would
                        ' be tested forever.
                        tblItemProcSI.DefaultView.MoveNext()
                    Loop
                End With
            End If

            regrasGerVolta = Nothing
            gerPermissoes = Nothing
            Me.MensagemDeValidacao = String.Empty

            Return True
        Catch ex As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Validates inserting or removing Q on a single installment. Only document types 0, 2, 4, 10,
    ''' 11 and 26 are restricted; other types return True at once. Inclusion on a non-advance
    ''' installment needs FICONFQANTECIPADO both for Inclusao and Autorizacao_Aprovacao. Removal is
    ''' only possible on advance installments, with Autorizacao_Aprovacao and no payments or live
    ''' deliveries. Operations other than Inclusao and Exclusao pass through.
    ''' </summary>
    Public Function ValidarPermissaoDvqQtdeParcela(usrConfirmou As String, codigoEmpresa As Integer, codigoObra As String, numeroProcesso As Integer, numeroParcela As Integer,
                                            operacao As EnumPermissaoUAU, statusParcela As Integer, tipoDocProcesso As Integer, adiantamentoParcela As Boolean) As Boolean

        Dim validadePermissao As New Seguranca.ValidadePermissao()
        Dim gerPermissoes As New GerPermissoes()

        Try
            ' Built for the refusal messages, which list the process types that the Q status is
            ' tied to.
            Dim tiposProcessoQVinculavel As String = " - Cotação" & vbCrLf & _
                                                    " - Compra de materiais" & vbCrLf & _
                                                    " - Acomp. de entr. s/ estoque" & vbCrLf & _
                                                    " - Compra de patrimônio" & vbCrLf & _
                                                    " - Acomp. ordem de serviço" & vbCrLf & _
                                                    " - Transporte"

            ' Same issuance lock as the date check: a nonzero status blocks any Q change.
            If Not statusParcela.Equals(0) Then
                Me.MensagemDeValidacao = "Processo já confirmado para emissão de pagamento. Não poderá alterar DVQ."
                Return False
            End If

            ' The empty Case lets the listed types fall through to the operation checks below.
            Select Case tipoDocProcesso
                Case 0, 2, 4, 10, 11, 26
                Case Else
                    Me.MensagemDeValidacao = String.Empty
                    Return True
            End Select

            Select Case operacao
                Case EnumPermissaoUAU.Inclusao

                    ' Advance installments skip every check on inclusion and end with True.
                    If Not adiantamentoParcela Then

                        ' Example: a user with Inclusao but without Autorizacao_Aprovacao gets the
                        ' permission message. A user without Inclusao gets the process-type
                        ' message instead.
                        If gerPermissoes.UsuarioPossuiPermissao(usrConfirmou, codigoEmpresa, codigoObra, "FICONFQANTECIPADO", EnumPermissaoUAU.Inclusao).TemPermissao Then

                            If Not gerPermissoes.UsuarioPossuiPermissao(usrConfirmou, codigoEmpresa, codigoObra, "FICONFQANTECIPADO",
                                                                      EnumPermissaoUAU.Autorizacao_Aprovacao).TemPermissao Then
                                Me.MensagemDeValidacao = "Você não possui permissão suficiente no programa FICONFQANTECIPADO."
                                Return False
                            End If
                        Else
                            Me.MensagemDeValidacao = "Não é possível inserir o status Q quando o processo for do tipo: " & _
                                                    " " & vbCrLf & tiposProcessoQVinculavel
                            Return False
                        End If
                    End If
                Case EnumPermissaoUAU.Exclusao
                    ' Non-advance installments can never have Q removed here, whatever the user's
                    ' permissions.
                    If adiantamentoParcela Then

                        If gerPermissoes.UsuarioPossuiPermissao(usrConfirmou, codigoEmpresa, codigoObra, "FICONFQANTECIPADO",
                                                                 EnumPermissaoUAU.Autorizacao_Aprovacao).TemPermissao Then
                            ' The helper writes its own message, so False is returned without
                            ' overwriting it.
                            If Not ValidarDVQProcessoPagoOuHistoricoEntrega(codigoEmpresa, codigoObra, numeroProcesso) Then
                                Return False
                            End If
                        Else
                            Me.MensagemDeValidacao = "Você não possui permissão suficiente no programa FICONFQANTECIPADO."
                            Return False
                        End If
                    Else
                        Me.MensagemDeValidacao = "Não é possível retirar o status Q quando o processo for do tipo: " & _
                                                    " " & vbCrLf & tiposProcessoQVinculavel
                        Return False
                    End If
            End Select
            Me.MensagemDeValidacao = String.Empty

            Return True

        Catch ex As Exception

            Throw
        Finally
            ' Finally runs on every Return and on the rethrow alike.
            gerPermissoes = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Blocks removing Q from an advance installment whose linked discount process still has a
    ''' value. This list of types (0, 2, 10, 11) is narrower than the one in
    ''' ValidarPermissaoDvqQtdeParcela: types 4 and 26 pass here unchecked.
    ''' </summary>
    Public Function ValidarExclusaoQProcessoAntecipadoComDescontoVinculado(codigoEmpresa As Integer, codigoObra As String, numeroProcesso As Integer, numeroParcela As Integer,
                                                                           tipoDocProcesso As Integer, adiantamentoParcela As Boolean) As Boolean
        Dim valorProcessoDescontoVinculado As Double
        Try

            Select Case tipoDocProcesso
                Case 0, 2, 10, 11
                Case Else
                    Me.MensagemDeValidacao = String.Empty
                    Return True
            End Select

            If adiantamentoParcela Then
                ' Asks ConsultarDescontoPorParcela for the ValorProcessoDescontoVinculado figure
                ' of this specific installment.
                valorProcessoDescontoVinculado = ConsultarDescontoPorParcela(codigoEmpresa, codigoObra, numeroProcesso, numeroParcela,
                                                       Enumeradores.TipoDadosRetorno.ValorProcessoDescontoVinculado)
                ' Any nonzero amount, positive or negative, counts as a linked discount still in
                ' place.
                If valorProcessoDescontoVinculado <> 0 Then
                    Me.MensagemDeValidacao = "O processo é antecipado e possui desconto vinculado." & vbCrLf &
                                             "Não será possível retirar a confirmação 'Q' sem antes excluir o processo vinculado."
                    Return False
                End If
            End If


            Me.MensagemDeValidacao = String.Empty

            Return True

        Catch ex As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reports whether the process parameters mark a tax/discount link, based on
    ''' TipoImposto_ProcPar of the loaded row. Null or negative values give False. Zero gives False
    ''' unless the process document type is 3. Positive values give True. When no row matches, no
    ''' Return runs and the function yields the Boolean default, False.
    ''' </summary>
    Public Function VerificarProcessoDescontoVinculado(codigoEmpresa As Integer, codigoObra As String, numeroProcesso As Integer) As Boolean

        Dim processoDadoParam As New Repositorio.AcrescDesc_Proc
        Dim strSqlAux As String

        Try

            strSqlAux = "SELECT DadosProcParam.*, coalesce(NumCsf_ProcPar, 0) CodServicoFiscal, coalesce(NumCidPracaPgto_ProcPar, 0) NumCidPracaPgto, TipoDoc_Proc,NumCsf_ProcPar "
            strSqlAux = strSqlAux & " FROM DadosProcParam "
            strSqlAux = strSqlAux & " INNER JOIN Dados_Proc"
            strSqlAux = strSqlAux & " ON Empresa_ProcPar = Empresa_proc AND Obra_ProcPar = Obra_Proc AND NumProc_ProcPar = Num_Proc"
            strSqlAux = strSqlAux & " WHERE NumProc_ProcPar = " & numeroProcesso
            ' Single quotes in the work code are doubled so the value stays inside the SQL string
            ' literal.
            strSqlAux = strSqlAux & " AND Obra_ProcPar = '" & Replace(codigoObra, "'", "''") & "'"
            strSqlAux = strSqlAux & " AND Empresa_ProcPar = " & codigoEmpresa

            processoDadoParam.loadDefaultView(strSqlAux)

            ' Only the current row is read; if the join returns several rows, the first one
            ' decides.
            If processoDadoParam.RowCount > 0 Then

                If IsDBNull(processoDadoParam.GetColumn("TipoImposto_ProcPar")) Then
                    Return False
                ElseIf processoDadoParam.GetColumn("TipoImposto_ProcPar") < 0 Then
                    Return False
                ElseIf processoDadoParam.GetColumn("TipoDoc_Proc") <> 3 And processoDadoParam.GetColumn("TipoImposto_ProcPar") = 0 Then
                    Return False
                Else
                    Return True
                End If

            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Gathers the reasons Q cannot be removed from an advance process: any paid installment in
    ''' ContasPagas, and any delivery whose quantity differs from its cancelled quantity. Both
    ''' reasons are appended to the same message before one closing sentence, so the user sees every
    ''' cause at once.
    ''' </summary>
    Private Function ValidarDVQProcessoPagoOuHistoricoEntrega(codigoEmpresa As Integer, codigoObra As String, numeroProcesso As Integer) As Boolean

        Dim contasPagadas As New ContasPagas
        Dim historicoEntrega As New HistoricoEntrega

        Try

            ' Starts empty because the final decision is made by testing whether either query
            ' appended text.
            Me.MensagemDeValidacao = String.Empty

            With contasPagadas
                .Where.Empresa_pag.Value = codigoEmpresa
                .Where.ObraProc_Pag.Value = codigoObra
                .Where.NumProc_Pag.Value = numeroProcesso

                .Query.Load("AND")

                If contasPagadas.RowCount > 0 Then
                    Me.MensagemDeValidacao = "Há parcelas pagas." & vbCrLf
                End If

            End With

            With historicoEntrega
                .Where.Empresa_Hen.Value = codigoEmpresa
                .Where.Obra_Hen.Value = codigoObra
                .Where.NumProc_Hen.Value = numeroProcesso
                ' Qtde_Hen is compared with the QtdeCancelada_Hen column rather than a literal, so
                ' only deliveries that were not entirely cancelled count.
                .Where.Qtde_Hen.Operator = DAL.WhereParameter.Operand.NotEqual
                .Where.Qtde_Hen.Value = "QtdeCancelada_Hen"
                .Where.Qtde_Hen.UseParameter = False

                .Query.Load("AND")

                If historicoEntrega.RowCount > 0 Then
                    Me.MensagemDeValidacao = Me.MensagemDeValidacao & "O processo já possui entregas e é antecipado." & vbCrLf
                End If
            End With


            ' A non-empty message means at least one of the two queries found rows.
            If Not Me.MensagemDeValidacao.Equals(String.Empty) Then
                Me.MensagemDeValidacao = Me.MensagemDeValidacao & "Não será possível retirar a confirmação 'Q'."
                Return False
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Stamps the user, in upper case, and the current time in the user and date columns of the
    ''' chosen confirmation letter, without touching Conf_Proc. When the action is Q and the
    ''' installment's Q status is "D", it also calls AtualizarDVQProcessoPagamentoParaAntecipado
    ''' with Inclusao. The flag is computed for D and V too, but only the Q branch reads it.
    ''' </summary>
    Public Sub AtualizarDVQConfirmacao(usrConfirmou As String, parcela As ParcelaDVQ, acao As AcaoDVQ)
        Dim sql As New StringBuilder
        Dim tblParc_Proc As New Repositorio.Parc_Proc
        Dim dvqParcela As String = String.Empty

        Dim deveAprovarVQ As Boolean

        Try

            With sql
                .Append("UPDATE Parc_Proc")
                .Append(" Set ")
                Select Case acao
                    Case AcaoDVQ.AtualizarD
                        .Append("UsrConfDt_Proc = '" & usrConfirmou.ToUpper.Replace("'", "''") & "'")
                        ' The timestamp is written as month/day/year with a 24-hour clock from the
                        ' local machine time.
                        .Append(" , DataConfDt_Proc = '" & Format(Now, "MM/dd/yyyy HH:mm:ss") & "'")
                        deveAprovarVQ = "D".Equals(parcela.status_d)
                    Case AcaoDVQ.AtualizarV
                        .Append("UsrConfVl_Proc = '" & usrConfirmou.ToUpper.Replace("'", "''") & "'")
                        .Append(" , DataConfVl_Proc = '" & Format(Now, "MM/dd/yyyy HH:mm:ss") & "'")
                        deveAprovarVQ = "D".Equals(parcela.status_v)
                    Case AcaoDVQ.AtualizarQ
                        .Append("UsrConfQdade_Proc = '" & usrConfirmou.ToUpper.Replace("'", "''") & "'")
                        .Append(" , DataConfQdade_Proc = '" & Format(Now, "MM/dd/yyyy HH:mm:ss") & "'")
                        deveAprovarVQ = "D".Equals(parcela.status_q)
                End Select
                ' The four key columns identify exactly one installment of one process.
                .Append(" WHERE Empresa_proc = " & parcela.codigo_empresa)
                .Append(" AND Obra_Proc = '" & Replace(parcela.codigo_obra, "'", "''") & "'")
                .Append(" AND Num_Proc = " & parcela.numero_processo)
                .Append(" AND NumParc_Proc = " & parcela.numero_parcela)
            End With
            ' The affected-row count is not inspected here, so stamping a missing installment goes
            ' unnoticed.
            tblParc_Proc.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            If acao = AcaoDVQ.AtualizarQ Then
                If deveAprovarVQ Then
                    AtualizarDVQProcessoPagamentoParaAntecipado(usrConfirmou, parcela.codigo_empresa, parcela.codigo_obra, parcela.numero_processo, parcela.numero_parcela, _
                                                                EnumPermissaoUAU.Inclusao, parcela.tipo_DocProcesso, CBool(parcela.adiantamento_parcela))
                End If
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Withdraws the value approval by deleting every V from Conf_Proc and stamping who did it and
    ''' when. Example: 'DVQ' becomes 'DQ'. The LIKE filter makes the update conditional on V still
    ''' being present.
    ''' </summary>
    Public Function DesaprovarPermissaoDvqValor(usrConfirmou As String, codigoEmpresa As Integer, codigoObra As String, numeroProcesso As Integer, numeroParcela As Integer) As Boolean
        Dim sql As New StringBuilder
        Dim tblParc_Proc As New Repositorio.Parc_Proc
        Dim linhasAfetadas As Integer = 0

        Try
            With sql
                .Append("UPDATE Parc_Proc")
                .Append(" SET Conf_Proc = Replace(Conf_Proc,'V','')")

                .Append(" , UsrConfVl_Proc = '" & usrConfirmou.ToUpper.Replace("'", "''") & "'")
                .Append(" , DataConfVl_Proc = '" & Format(Now, "MM/dd/yyyy HH:mm:ss") & "'")

                .Append(" WHERE Empresa_proc = " & codigoEmpresa)
                .Append(" AND Obra_Proc = '" & Replace(codigoObra, "'", "''") & "'")
                .Append(" AND Num_Proc = " & numeroProcesso)
                .Append(" AND NumParc_Proc = " & numeroParcela)
                .Append(" AND Conf_Proc LIKE ('%V%')")
            End With

            ' linhasAfetadas is passed so ExecuteSql can report how many rows the UPDATE touched;
            ' the check below relies on that count.
            tblParc_Proc.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, linhasAfetadas)

            ' Zero rows means the installment no longer had V, which is read as another user
            ' having withdrawn it first.
            If linhasAfetadas = 0 Then
                Me.MensagemDeValidacao = "A parcela já foi desaprovada por outro usuário"
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Grants the value approval by rewriting Conf_Proc so the letters stay in D, V, Q order.
    ''' Examples: 'D' becomes 'DV', 'Q' becomes 'VQ', 'DQ' becomes 'DVQ', and an empty status
    ''' becomes 'V'. The NOT LIKE filter ensures a second approval updates nothing.
    ''' </summary>
    Public Function AprovarPermissaoDvqValor(usrConfirmou As String, codigoEmpresa As Integer, codigoObra As String, numeroProcesso As Integer, numeroParcela As Integer) As Boolean
        Dim sql As New StringBuilder
        Dim tblParc_Proc As New Repositorio.Parc_Proc
        Dim linhasAfetadas As Integer = 0

        Try
            With sql
                .Append("UPDATE Parc_Proc")
                .Append(" SET Conf_Proc = CASE Conf_Proc WHEN 'D' THEN 'DV' 
                                                                                        WHEN 'Q' THEN 'VQ'
			                                                                            WHEN 'DQ' THEN 'DVQ'
			                                                                            Else 'V' END")

                .Append(" , UsrConfVl_Proc = '" & usrConfirmou.ToUpper.Replace("'", "''") & "'")
                .Append(" , DataConfVl_Proc = '" & Format(Now, "MM/dd/yyyy HH:mm:ss") & "'")

                .Append(" WHERE Empresa_proc = " & codigoEmpresa)
                .Append(" AND Obra_Proc = '" & Replace(codigoObra, "'", "''") & "'")
                .Append(" AND Num_Proc = " & numeroProcesso)
                .Append(" AND NumParc_Proc = " & numeroParcela)
                .Append(" AND Conf_Proc NOT LIKE ('%V%')")
            End With

            tblParc_Proc.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, linhasAfetadas)

            ' As in the withdrawal, zero affected rows means V was already present, so the
            ' concurrent approval is reported instead of repeated.
            If linhasAfetadas = 0 Then
                Me.MensagemDeValidacao = "Já foi aprovado por outro usuário"
                Return False
            End If


            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks the value approval against the user's authority limit (alçada) for AprovacaoValor.
    ''' ValidaAlcada fills valorMaximoAlcada and exibeCodObra through its parameters. On refusal, a
    ''' multi-line message is built with user, company, optional work, limit, limit type and
    ''' installment value. The installment must still have status 0.
    ''' </summary>
    Public Function ValidarPermissaoDvqValorParcela(usrConfirmouValor As String, codigoEmpresa As Integer, codigoObra As String, numeroProcesso As Integer, numeroParcela As Integer,
                                                    descricaoEmpresa As String, statusParcela As Integer, valorParcela As Double) As Boolean
        Dim sql As New StringBuilder
        Dim gerAlcada As New GerAlcada()
        Dim permissao As Boolean
        Dim valorMaximoAlcada As Double
        Dim exibeCodObra As Boolean
        Dim regrasGerEmpresas As New GerEmpresas()
        ' The company description is looked up before the Try, so this lookup runs even when the
        ' status check refuses.
        Dim descricaoEmpresaGerempresa As Object = regrasGerEmpresas.ConsultarEmpresaChave(codigoEmpresa).Desc_emp

        Try
            If Not statusParcela.Equals(0) Then
                Me.MensagemDeValidacao = "Processo já confirmado para emissão de pagamento. Não poderá alterar DVQ."
                Return False
            End If

            permissao = gerAlcada.ValidaAlcada(codigoEmpresa, codigoObra, usrConfirmouValor, GerAlcada.EnumTipoAlcada.AprovacaoValor, valorParcela,
                                               valorMaximoAlcada, GerAlcada.EnumTipoValorAlcada.NaoDefinido, 0, exibeCodObra)

            If Not permissao Then
                With sql
                    .Append("Usuário: '" & usrConfirmouValor & "'" & vbCrLf)
                    .Append("Empresa: '" & descricaoEmpresaGerempresa.ToString & "'" & vbCrLf & vbCrLf)

                    ' The work line is shown only when a work code exists and ValidaAlcada asked
                    ' for it to be displayed.
                    If codigoObra <> "" And exibeCodObra = True Then
                        .Append("Obra: '" & codigoObra.ToString & "'" & vbCrLf & vbCrLf)
                    End If

                    .Append("Valor máximo permitido no controle da alçada: '" & valorMaximoAlcada.ToString & "'" & vbCrLf)
                    ' Concatenating the enum gives its numeric value, followed after the dash by
                    ' its name.
                    .Append("Tipo da Alçada: '" & GerAlcada.EnumTipoAlcada.AprovacaoValor & "-" & GerAlcada.EnumTipoAlcada.AprovacaoValor.ToString & "'" & vbCrLf)
                    .Append(" Valor do processo: '" & valorParcela.ToString & "'" & vbCrLf & vbCrLf)
                    .Append(" Valor permitido no controle de alçada é inferior ao valor do Processo.")
                End With

                Me.MensagemDeValidacao = sql.ToString()
                Return False
            End If

            Me.MensagemDeValidacao = String.Empty

            Return True

        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Convenience overload that reads the installment status and ValPagar itself, from the query
    ''' built by MontaConsultaConfirmadoParaEmissaoPgto, then delegates to the full overload.
    ''' </summary>
    Public Function ValidarPermissaoDvqValorParcela(usrConfirmouValor As String, codigoEmpresa As Integer, codigoObra As String, numeroProcesso As Integer, numeroParcela As Integer) As Boolean

        Dim tblParc_Proc As New Repositorio.Parc_Proc
        Dim regrasGerEmpresas As New GerEmpresas()
        Dim descricaoEmpresaGerempresa As String = regrasGerEmpresas.ConsultarEmpresaChave(codigoEmpresa).Desc_emp

        Dim rstStatusParcela As UAUADODB.Recordset

        Dim statusParcela As Integer
        Dim valorParcela As Double
        Dim strSQL As String

        strSQL = MontaConsultaConfirmadoParaEmissaoPgto(codigoEmpresa, numeroProcesso, codigoObra, numeroParcela)

        ' The command type passed for the built SQL text is adCmdStoredProc.
        rstStatusParcela = tblParc_Proc.LoadSqlRecordset(strSQL, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

        ' With no matching record, both values keep their defaults. Status 0 and value 0 then pass
        ' the issuance lock and are checked against the authority limit as a zero amount.
        If rstStatusParcela.RecordCount > 0 Then
            statusParcela = rstStatusParcela.Fields("StatusParc_proc").Value
            valorParcela = rstStatusParcela.Fields("ValPagar").Value
        End If

        Return ValidarPermissaoDvqValorParcela(usrConfirmouValor, codigoEmpresa, codigoObra, numeroProcesso, numeroParcela, _
                                                        descricaoEmpresaGerempresa, statusParcela, valorParcela)
    End Function

    ''' <summary>
    ''' Withdraws the date confirmation by removing every D from Conf_Proc and stamping the
    ''' date-confirmation user and time. Example: 'DVQ' becomes 'VQ'. The LIKE filter leaves rows
    ''' without D untouched.
    ''' </summary>
    Public Function DesaprovarPermissaoDvqData(usrConfirmou As String, codigoEmpresa As Integer, codigoObra As String, numeroProcesso As Integer, numeroParcela As Integer) As Boolean
        Dim sql As New StringBuilder
        Dim tblParc_Proc As New Repositorio.Parc_Proc
        Dim linhasAfetadas As Integer = 0

        Try
            With sql
                .Append("UPDATE Parc_Proc")
                .Append(" SET Conf_Proc = Replace(Conf_Proc,'D','')")
                .Append(" , UsrConfDt_Proc = '" & usrConfirmou.ToUpper.Replace("'", "''") & "'")
                .Append(" , DataConfDt_Proc = '" & Format(Now, "MM/dd/yyyy HH:mm:ss") & "'")
                .Append(" WHERE Empresa_proc = " & codigoEmpresa)
                .Append(" AND Obra_Proc = '" & Replace(codigoObra, "'", "''") & "'")
                .Append(" AND Num_Proc = " & numeroProcesso)
                .Append(" AND NumParc_Proc = " & numeroParcela)
                .Append(" AND Conf_Proc LIKE ('%D%')")
            End With

            tblParc_Proc.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, linhasAfetadas)

            ' Zero affected rows means D was already gone, reported with the same wording as the
            ' value withdrawal.
            If linhasAfetadas = 0 Then
                Me.MensagemDeValidacao = "A parcela já foi desaprovada por outro usuário"
                Return False
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
