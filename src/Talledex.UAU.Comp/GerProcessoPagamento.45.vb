' Validates, records and applies D/V/Q confirmations on payment-process parcels, and deletes
' zero-value items from a process together with the rows that depend on them. ValidarDvqPorQtde
' runs the user and permission checks before a change. AtualizarDVQConfirmacao_CONFIRMADO writes
' who confirmed each letter and when, and the quantity letter can first add SQL that marks the
' process as advance. ValidarAlteracaoHistoricoDVQ compares the old and new letter sets and writes
' history rows through GravarHistoricoDVQ. EliminarItemProcSIZero builds one WHERE clause over
' ItemProcSI and passes it to each Eliminar* delete, dependents first.
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.Utils.Validation
Imports Talledex.UAU.Comp.GerProcessoPagamento
Imports Talledex.UAU.Comp.GerAnexo
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Api.Client.Core
Imports Talledex.UAU.ContratosVendas.Repositotios

Partial Public Class GerProcessoPagamento

#Region "PARTIAL com exclusao de item(ns) do processo"


    ''' <summary>
    ''' Returns False at the first failed check and True only after every check passes. aprovaDVQ
    ''' "a" (any case) counts as approval and maps to Inclusao, and any other value maps to
    ''' Exclusao. On success MensagemDeValidacao is cleared, so callers can read it after a False
    ''' result.
    ''' </summary>
    Public Function ValidarDvqPorQtde(usrConfirmou As String, SobreporPermissao As Boolean, aprovaDVQ As String, parcela As ParcelaDVQ) As Boolean

        ' Only an exact uppercase "D" reaches this rule. A group disapproval is blocked when
        ' another user approved the parcel, unless SobreporPermissao is set. The confirming user
        ' is upper-cased before the compare, so usuarioStatus_q must be stored in uppercase to
        ' match.
        If aprovaDVQ.Equals("D") AndAlso Not SobreporPermissao AndAlso
            Not String.IsNullOrEmpty(parcela.usuarioStatus_q) AndAlso
            Not usrConfirmou.ToUpper.Equals(parcela.usuarioStatus_q) Then
            MensagemDeValidacao = "Parcelas aprovadas por outro usuário não são desaprovadas em grupo."
            Return False
        End If

        ' Checks the permission at process level first, then per parcel, where status, document
        ' type and the advance flag also count.
        If Not ValidarPermissaoDvqQtde(usrConfirmou, parcela.codigo_empresa,
                                         parcela.codigo_obra,
                                         parcela.numero_processo,
                                         IIf("a".Equals(aprovaDVQ.ToLower), EnumPermissaoUAU.Inclusao, EnumPermissaoUAU.Exclusao)) Then
            Return False
        End If

        If Not ValidarPermissaoDvqQtdeParcela(usrConfirmou, parcela.codigo_empresa, parcela.codigo_obra, parcela.numero_processo,
                                                  parcela.numero_parcela, IIf("a".Equals(aprovaDVQ.ToLower), EnumPermissaoUAU.Inclusao, EnumPermissaoUAU.Exclusao), parcela.status_processo, parcela.tipo_DocProcesso, parcela.adiantamento_parcela <> 0) Then
            Return False
        End If

        ' Only runs when the parcel carries an advance and the operation resolves to Exclusao,
        ' that is, a disapproval.
        If parcela.adiantamento_parcela And IIf("a".Equals(aprovaDVQ.ToLower), EnumPermissaoUAU.Inclusao, EnumPermissaoUAU.Exclusao) = EnumPermissaoUAU.Exclusao Then

            If Not ValidarExclusaoQProcessoAntecipadoComDescontoVinculado(parcela.codigo_empresa, parcela.codigo_obra, parcela.numero_processo, parcela.numero_parcela, parcela.tipo_DocProcesso, parcela.adiantamento_parcela <> 0) Then
                Return False
            End If

        End If

        MensagemDeValidacao = String.Empty
        Return True

    End Function

    ''' <summary>
    ''' Joins the current validation message with the parcel key, tab-separated, and ends with a
    ''' blank line so several entries can be chained into one log text.
    ''' </summary>
    Private Function MontarLogCompletoDvq(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroProcesso As Integer,
                               ByVal numeroParcela As Integer) As String

        Return Me.MensagemDeValidacao & vbCrLf &
            "Empresa  : " & codigoEmpresa & vbTab & "Obra     : " & codigoObra & vbTab &
            "Processo : " & numeroProcesso & vbTab & "Parcela  : " & numeroParcela & vbCrLf & vbCrLf

    End Function

    ''' <summary>
    ''' Returns (quantity decimals, price decimals) from DadosProcParam. When no row matches the
    ''' key, it keeps the default (2, 2).
    ''' </summary>
    Public Function RetornaQtdeCasasDecProcesso(empresa As Short, obra As String, processo As Int32) As Tuple(Of Integer, Integer)

        Dim oDados As New DadosProcParam
        Dim oRetorno As Tuple(Of Integer, Integer) = New Tuple(Of Integer, Integer)(2, 2)

        Try

            oDados = ConsultarDadosProcParamPorChave(empresa, obra, processo)

            If oDados.RowCount <> 0 Then
                oRetorno = New Tuple(Of Integer, Integer)(oDados.CasaDecQtde_ProcPar, oDados.CasaDecPreco_ProcPar)
            End If

            Return oRetorno

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns SQL text and runs nothing. The result is empty unless the origin type is one of the
    ''' six listed, the operation is Inclusao and the parcel is not already an advance. In that case
    ''' the batch sets Adiantamento_ProcPar = 1, inserts an internal comment describing the change,
    ''' and appends the statement that adds the comment to the attachment field.
    ''' </summary>
    Private Function MontarSqlAtualizarProcessoPgtoParaAntecipado(usrConfirmou As String, codigoEmpresa As Integer,
                                                               codigoObra As String, numeroProcesso As Integer,
                                                               numeroParcela As Integer, operacao As EnumPermissaoUAU,
                                                               tipoProcesso As TipoOrigemProcesso, Adiantamento As Boolean) As String
        Dim oGerAnexo As New GerAnexo
        Dim stb As New StringBuilder
        Dim stbrSQL As New StringBuilder

        Try

            Select Case tipoProcesso

                Case TipoOrigemProcesso.Valor0, TipoOrigemProcesso.Valor2, TipoOrigemProcesso.Valor4, TipoOrigemProcesso.Valor10, TipoOrigemProcesso.Valor11, TipoOrigemProcesso.Valor26

                    If operacao.Equals(EnumPermissaoUAU.Inclusao) AndAlso Not Adiantamento Then

                        ' The obra code has its single quotes doubled before it goes into the
                        ' literal. Empresa and process are numeric, so they go in unquoted.
                        stbrSQL.Append(String.Format("UPDATE DadosProcParam SET Adiantamento_ProcPar = {0} WHERE Empresa_ProcPar = {1} AND Obra_ProcPar = '{2}' AND NumProc_ProcPar = {3};", 1, codigoEmpresa.ToString, Replace(codigoObra, "'", "''"), numeroProcesso))

                        stb.AppendLine(String.Format("Campo(s) alterado(s) na parcela: - Identificação: Processo {0}, Obra {1}, Parcela {2}",
                                    numeroProcesso, codigoObra, numeroParcela))

                        stb.AppendLine()
                        stb.AppendLine("* Processo de Pagamento *")
                        stb.AppendLine("O campo Antecipado do processo foi alterado.")
                        stb.AppendLine("Valor antigo:  `Não Antecipado`. Novo valor: `Antecipado`.")

                        ' Inclui comentário com processo alterado
                        stbrSQL.Append(oGerAnexo.GerarSqlInserirComentario(
                                                usrConfirmou,
                                                codigoEmpresa,
                                                TipoComentario.Interna,
                                                UCase("PROCESSO " & numeroProcesso & "-" & codigoObra), stb.ToString))

                        ' Inclui Anexo ao comentário alterado
                        stbrSQL.Append(oGerAnexo.MontarOuExecutarSqlParaAtualizacaoDoCampoAnexo(TipoAnexo.Comentario,
                                                UCase("PROCESSO " & numeroProcesso & "-" & codigoObra),
                                                codigoEmpresa, TipoAtualizacaoAnexo.Adiciona, False))

                    End If

            End Select

            Return stbrSQL.ToString

        Catch ex As Exception

            Throw
        Finally
            oGerAnexo = Nothing
            stbrSQL = Nothing
            stb = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Sets the user and timestamp columns for each letter whose status is "A" or "D", all in one
    ''' UPDATE on the parcel. Example: status_d = "A", status_v = "", status_q = "D" gives SET
    ''' UsrConfDt/DataConfDt, then UsrConfQdade/DataConfQdade. Because status_q is "D", the advance
    ''' SQL for it is empty.
    ''' </summary>
    Public Sub AtualizarDVQConfirmacao_CONFIRMADO(usrConfirmou As String, parcela As ParcelaDVQ)

        Dim stb As New StringBuilder
        Dim oParc_Proc As New Parc_Proc

        Dim atDataConferenciaDt As Boolean = False
        Dim atDataConferenciaVl As Boolean = False
        Dim atDataConferenciaQtd As Boolean = False

        Try

            If parcela.status_d.Equals("A") OrElse parcela.status_d.Equals("D") Then
                atDataConferenciaDt = True
            End If

            If parcela.status_v.Equals("A") OrElse parcela.status_v.Equals("D") Then
                atDataConferenciaVl = True
            End If

            ' The advance SQL is added before the UPDATE, so both go to the database in the same
            ' ExecuteSql batch. Only "a" on the quantity letter can produce a non-empty advance
            ' statement.
            If parcela.status_q.Equals("A") OrElse parcela.status_q.Equals("D") Then
                atDataConferenciaQtd = True
                stb.Append(MontarSqlAtualizarProcessoPgtoParaAntecipado(usrConfirmou, parcela.codigo_empresa,
                                                             parcela.codigo_obra, parcela.numero_processo,
                                                             parcela.numero_parcela, IIf("a".Equals(parcela.status_q.ToLower), EnumPermissaoUAU.Inclusao, EnumPermissaoUAU.Exclusao),
                                                             parcela.tipo_DocProcesso, parcela.adiantamento_parcela <> 0))
            End If

            ' The UPDATE text is always built, but it is sent only when at least one flag is set.
            ' With no flags the SET list would be empty.
            With stb
                .Append("UPDATE Parc_Proc")
                .Append(" SET ")
                If atDataConferenciaDt Then
                    .Append("UsrConfDt_Proc = '" & Replace(usrConfirmou.ToUpper, "'", "''") & "'")
                    ' The date is written as a month-first literal. The database must read it in
                    ' the same order, or day and month swap.
                    .Append(" , DataConfDt_Proc = '" & Format(Now(), "MM/dd/yyyy HH:mm:ss") & "'")
                End If
                If atDataConferenciaVl Then
                    ' A comma is added only when an earlier assignment already exists, so the SET
                    ' list never starts with a separator.
                    .Append(IIf(atDataConferenciaDt, ", ", String.Empty))
                    .Append("UsrConfVl_Proc = '" & Replace(usrConfirmou.ToUpper, "'", "''") & "'")
                    .Append(" , DataConfVl_Proc = '" & Format(Now(), "MM/dd/yyyy HH:mm:ss") & "'")
                End If

                If atDataConferenciaQtd Then
                    .Append(IIf(atDataConferenciaDt OrElse atDataConferenciaVl, ", ", String.Empty))
                    .Append("UsrConfQdade_Proc = '" & Replace(usrConfirmou.ToUpper, "'", "''") & "'")
                    .Append(" , DataConfQdade_Proc = '" & Format(Now(), "MM/dd/yyyy HH:mm:ss") & "'")
                End If

                .Append(" WHERE Empresa_proc = " & parcela.codigo_empresa)
                .Append(" AND Obra_Proc = '" & Replace(parcela.codigo_obra, "'", "''") & "'")
                .Append(" AND Num_Proc = " & parcela.numero_processo)
                .Append(" AND NumParc_Proc = " & parcela.numero_parcela)
                .Append(";")
            End With

            If atDataConferenciaDt OrElse atDataConferenciaVl OrElse atDataConferenciaQtd Then
                oParc_Proc.ExecuteSql(stb.ToString)
            End If

        Catch ex As Exception

            Throw

        Finally

            oParc_Proc = Nothing
            stb = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' Inserts one history row stamped with the current time. valorConfirmacao holds one or more
    ''' letters, and tipoAcao tells the caller's action: 0 removed, 1 added.
    ''' </summary>
    Private Sub GravarHistoricoDVQ(empresa As Integer, obra As String, processo As Integer, parcela As Integer,
                                   valorConfirmacao As String, tipoAcao As Byte, usuarioLogado As String)

        Try

            Dim ohdvq As New HistoricoDVQInfo
            Dim oHistorico As New HistoricoDVQ

            ohdvq.Empresa_hdvq = empresa
            ohdvq.Obra_hdvq = obra
            ohdvq.Processo_hdvq = processo
            ohdvq.Parcela_hdvq = parcela
            ohdvq.ValorConf_hdvq = valorConfirmacao
            ohdvq.AcaoConf_hdvq = tipoAcao
            ohdvq.DataAlter_hdvq = Date.Now
            ohdvq.UserAlter_hdvq = usuarioLogado

            oHistorico.Insert(ohdvq)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Writes at most two history rows, one for removed letters and one for added letters. The
    ''' default "-1" means the old value is read from the parcel row. If that row is missing, the
    ''' value stays "-1" and nothing is written.
    ''' </summary>
    Public Sub ValidarAlteracaoHistoricoDVQ(valorDVQNovo As String,
                                            empresa As Integer, obra As String, processo As Integer, parcela As Integer,
                                            usuarioLogado As String, Optional valorDVQAntigo As String = "-1")

        Try

            Dim oParcela_Proc As New Parc_Proc
            Dim listaDVQ As New List(Of String)({"D", "V", "Q"})
            Dim listaRetorno As New List(Of String)
            Dim valorDVQDel As String = ""
            Dim valorDVQAdd As String = ""

            If valorDVQAntigo = "-1" Then
                oParcela_Proc.LoadByPrimaryKey(empresa, parcela, processo, obra)
                If oParcela_Proc.RowCount > 0 Then
                    valorDVQAntigo = oParcela_Proc.Conf_Proc
                End If
            End If

            If valorDVQAntigo <> "-1" Then

                ' Example: old "DV", new "VQ". D is only in the old value, so valorDVQDel = "D". V
                ' is in both and is skipped. Q is only in the new value, so valorDVQAdd = "Q".
                ' This gives the rows "D|0" and "Q|1".
                For Each oDVQ In listaDVQ

                    ' InStr is a substring test, so the order of letters in either string does not
                    ' matter, but the case does.
                    If InStr(1, valorDVQAntigo, oDVQ) > 0 Then
                        If InStr(1, valorDVQNovo, oDVQ) > 0 Then
                            Continue For
                        Else
                            valorDVQDel = valorDVQDel & oDVQ
                        End If
                    Else
                        If InStr(1, valorDVQNovo, oDVQ) > 0 Then
                            valorDVQAdd = valorDVQAdd & oDVQ
                        Else
                            Continue For
                        End If

                    End If
                Next

                If Not String.IsNullOrEmpty(valorDVQDel) Then
                    listaRetorno.Add(valorDVQDel & "|0")
                End If
                If Not String.IsNullOrEmpty(valorDVQAdd) Then
                    listaRetorno.Add(valorDVQAdd & "|1")
                End If


                ' Each entry is split back into its letter set and its action byte, which matches
                ' the "letters|action" form built above.
                For Each item In listaRetorno
                    Dim arquivo As String() = Split(item, "|", , vbBinaryCompare)
                    GravarHistoricoDVQ(empresa, obra, processo, parcela, arquivo(0), Convert.ToByte(arquivo(1)), usuarioLogado)
                Next

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the history of one parcel, or of every parcel in the process when parcela is 0 or
    ''' negative.
    ''' </summary>
    Public Sub ExcluirHistoricoDVQParcela(empresa As Integer, obra As String, processo As Integer, Optional parcela As Integer = 0)

        Dim stb As New StringBuilder
        Try
            Dim oHistorico As New HistoricoDVQ


            stb.Append(String.Format(" DELETE FROM HistoricoDVQ 
                          WHERE Empresa_hdvq = {0} AND Obra_hdvq = '{1}' AND Processo_hdvq = {2} ",
                empresa, Replace(obra, "'", "''"), processo))

            If parcela > 0 Then stb.Append(String.Format(" AND Parcela_hdvq = {0} ", parcela))

            oHistorico.ExecuteSql(stb.ToString)

        Catch ex As Exception
            Throw
        Finally
            stb = Nothing
        End Try


    End Sub

    ''' <summary>
    ''' Loads history rows that match all four key values, combined with AND.
    ''' </summary>
    Private Function ConsultarHistoricoDVQParcela(empresa As Integer, obra As String, processo As Integer, parcela As Integer) As HistoricoDVQ

        Try

            Dim oHistoricoDVQ As New HistoricoDVQ

            oHistoricoDVQ.Where.Empresa_hdvq.Value = empresa
            oHistoricoDVQ.Where.Obra_hdvq.Value = obra
            oHistoricoDVQ.Where.Processo_hdvq.Value = processo
            oHistoricoDVQ.Where.Parcela_hdvq.Value = parcela
            oHistoricoDVQ.Query.Load("AND")

            Return oHistoricoDVQ

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Copies the confirmation history of a new parcel from its Conf_Proc letters, with one row per
    ''' letter present. Each row takes the user and date of that letter's confirmation. The same
    ''' info object is reused, so each Insert sees only the fields set just before it.
    ''' </summary>
    Private Sub DuplicarHistoricoDVQNovoProcesso(infoParcelaNovas As Parc_ProcInfo)
        Try

            Dim oHistoricoDvq As New HistoricoDVQ
            Dim oHistDvqParc As New HistoricoDVQ
            Dim oHistoricoDvqInfo As New HistoricoDVQInfo

            ' An empty Conf_Proc means there is no confirmation, so no history is created.
            If Not String.IsNullOrEmpty(infoParcelaNovas.Conf_Proc) Then

                oHistoricoDvqInfo = New HistoricoDVQInfo

                oHistoricoDvqInfo.Empresa_hdvq = infoParcelaNovas.Empresa_proc
                oHistoricoDvqInfo.Obra_hdvq = infoParcelaNovas.Obra_Proc
                oHistoricoDvqInfo.Processo_hdvq = infoParcelaNovas.Num_Proc
                oHistoricoDvqInfo.Parcela_hdvq = infoParcelaNovas.NumParc_Proc
                oHistoricoDvqInfo.AcaoConf_hdvq = True

                If InStr(1, infoParcelaNovas.Conf_Proc, "D", CompareMethod.Binary) > 0 Then

                    oHistoricoDvqInfo.ValorConf_hdvq = "D"
                    oHistoricoDvqInfo.UserAlter_hdvq = infoParcelaNovas.UsrConfDt_Proc
                    oHistoricoDvqInfo.DataAlter_hdvq = infoParcelaNovas.DataConfDt_Proc
                    oHistoricoDvq.Insert(oHistoricoDvqInfo)

                End If

                If InStr(1, infoParcelaNovas.Conf_Proc, "V", CompareMethod.Binary) > 0 Then

                    oHistoricoDvqInfo.ValorConf_hdvq = "V"
                    oHistoricoDvqInfo.UserAlter_hdvq = infoParcelaNovas.UsrConfVl_Proc
                    oHistoricoDvqInfo.DataAlter_hdvq = infoParcelaNovas.DataConfVl_Proc
                    oHistoricoDvq.Insert(oHistoricoDvqInfo)

                End If

                If InStr(1, infoParcelaNovas.Conf_Proc, "Q", CompareMethod.Binary) > 0 Then

                    oHistoricoDvqInfo.ValorConf_hdvq = "Q"
                    oHistoricoDvqInfo.UserAlter_hdvq = infoParcelaNovas.UsrConfQdade_Proc
                    oHistoricoDvqInfo.DataAlter_hdvq = infoParcelaNovas.DataConfQdade_Proc
                    oHistoricoDvq.Insert(oHistoricoDvqInfo)

                End If

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds one WHERE clause for the process's ItemProcSI rows, without the items that have a
    ''' zero-price AdContSi link. It then deletes the dependent rows and the items that match.
    ''' opcaoWhere: 0 means zero total value, 1 means zero percentage, 2 means whereComp added as
    ''' given. Any other value keeps only the base filter.
    ''' </summary>
    Public Sub EliminarItemProcSIZero(empresa As Short, obra As String, processo As Int32, Optional opcaoWhere As Byte = 0,
                                      Optional considerarFormatado As Boolean = False, Optional whereComp As String = "")

        Dim stb As New StringBuilder
        Dim stbWhere As New StringBuilder
        Dim oSqlClientEntity As New SqlClientEntity
        Dim oAdContSiMed As New AdContSiMed

        ' An item is kept when a matching AdContSi row with Preco_AdSi = 0 exists, so its link
        ' rows are not deleted by the steps below.
        Dim notExistsAdContSi As String =
                                    " AND NOT EXISTS (SELECT NULL FROM AdContSi AS acs 
					                                             WHERE acs.InsumoPL_AdSi = ItemProcSI.InsumoPL_itsi 
					                                             AND acs.PLMes_AdSi = ItemProcSI.PLMes_itsi 
					                                             AND acs.Empresa_AdSi = ItemProcSI.Empresa_itsi 
					                                             AND acs.Obra_AdSi = ItemProcSI.Obra_itsi 
					                                             AND acs.NumProc_AdSi = ItemProcSI.NumProc_itsi 
					                                             AND acs.InsumoProc_AdSi = ItemProcSI.InsumoProc_itsi 
					                                             AND acs.Item_AdSi = ItemProcSI.Item_itsi 
					                                             AND acs.Prod_AdSi = ItemProcSI.Prod_itsi 
					                                             AND acs.Contrato_AdSi = ItemProcSI.Contrato_itsi 
					                                             AND acs.Comp_AdSi = ItemProcSI.Comp_itsi
                                                                 AND acs.Preco_AdSi = 0)"

        Try

            stb.AppendLine(" WHERE Empresa_itsi = " & empresa & "   AND Obra_itsi = '" & Replace(obra, "'", "''") & "' AND NumProc_itsi = " & processo & notExistsAdContSi)

            Select Case opcaoWhere

                Case 0
                    ' Rounding to two decimals widens the match. Example: Qtde 0.001 × Preco 3 =
                    ' 0.003, which becomes 0.00 and the item is deleted. Without formatting, 0.003
                    ' ≠ 0 and the item is kept.
                    If considerarFormatado Then
                        stb.AppendLine(" AND CAST(Qtde_itsi * Preco_itsi AS NUMERIC(18,2)) = 0 ")
                    Else
                        stb.AppendLine(" AND Qtde_itsi * Preco_itsi = 0 ")
                    End If

                Case 1
                    stb.AppendLine(" AND Porc_itsi = 0 ")

                Case 2
                    ' The caller's text is added unchanged after the base filter, so it should
                    ' start with AND.
                    stb.AppendLine(whereComp)

            End Select

            ' The order matters because each delete finds its rows by joining to ItemProcSI
            ' through this WHERE. The items must be deleted last, or the earlier joins find
            ' nothing. AdContSiMed comes before AdContSi because it reaches ItemProcSI through
            ' AdContSi.
            EliminarAdContSiMed(stb.ToString)
            EliminarAdContSi(stb.ToString)
            EliminarProcVinc(stb.ToString)
            EliminarSiSaida(stb.ToString)
            EliminarItemProcSI(stb.ToString)

        Catch ex As Exception
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' Uses the DELETE … FROM join form to remove measurement rows tied to AdContSi rows of the
    ''' filtered items. sqlWhere must start with WHERE and refer to ItemProcSI columns.
    ''' </summary>
    Public Sub EliminarAdContSiMed(sqlWhere As String)

        Dim oSqlClientEntity As New SqlClientEntity

        Try

            oSqlClientEntity.ExecuteSql(String.Concat("DELETE FROM AdContSIMed
                               FROM AdContSIMed INNER Join AdContSi 
                               On Num_AdSi                      = NumAdContSi_AdSiMed 
                               INNER Join ItemProcSI 
                               On AdContSi.Empresa_AdSi		    = ItemProcSi.Empresa_itsi 
                               And AdContSi.Obra_AdSi			= ItemProcSi.Obra_itsi 
                               And AdContSi.NumProc_AdSi		= ItemProcSi.NumProc_itsi 
                               And AdContSi.InsumoProc_AdSi	= ItemProcSi.InsumoProc_itsi 
                               And AdContSi.Item_AdSi			= ItemProcSi.Item_itsi 
                               And AdContSi.Prod_AdSi			= ItemProcSi.Prod_itsi 
                               And AdContSi.Contrato_AdSi		= ItemProcSi.Contrato_itsi 
                               And AdContSi.Comp_AdSi			= ItemProcSi.Comp_itsi 
                               And AdContSi.InsumoPL_AdSi		= ItemProcSi.InsumoPL_itsi 
                               And AdContSi.PLMes_AdSi			= ItemProcSi.PLMes_itsi ", sqlWhere))
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the AdContSi rows that match the filtered ItemProcSI rows on all ten key columns.
    ''' </summary>
    Public Sub EliminarAdContSi(sqlWhere As String)

        Dim oSqlClientEntity As New SqlClientEntity

        Try

            oSqlClientEntity.ExecuteSql(String.Concat("DELETE FROM AdContSI
                               FROM AdContSI INNER JOIN ItemProcSI 
                               ON AdContSi.Empresa_AdSi		= ItemProcSi.Empresa_itsi 
                               AND AdContSi.Obra_AdSi		= ItemProcSi.Obra_itsi 
                               AND AdContSi.NumProc_AdSi	= ItemProcSi.NumProc_itsi 
                               AND AdContSi.InsumoProc_AdSi	= ItemProcSi.InsumoProc_itsi 
                               AND AdContSi.Item_AdSi		= ItemProcSi.Item_itsi 
                               AND AdContSi.Prod_AdSi		= ItemProcSi.Prod_itsi 
                               AND AdContSi.Contrato_AdSi	= ItemProcSi.Contrato_itsi 
                               AND AdContSi.Comp_AdSi		= ItemProcSi.Comp_itsi 
                               AND AdContSi.InsumoPL_AdSi	= ItemProcSi.InsumoPL_itsi 
                               AND AdContSi.PLMes_AdSi		= ItemProcSi.PLMes_itsi ", sqlWhere))
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the ProcVinc link rows of the filtered items. The join uses the same ten-column item
    ''' key as AdContSi.
    ''' </summary>
    Public Sub EliminarProcVinc(sqlWhere As String)

        Dim oSqlClientEntity As New SqlClientEntity

        Try

            oSqlClientEntity.ExecuteSql(String.Concat("DELETE FROM ProcVinc
                              FROM ProcVinc INNER JOIN ItemProcSI
                              ON ProcVinc.Empresa_PrVinc		= ItemProcSI.Empresa_itsi
                              AND ProcVinc.Obra_PrVinc		    = ItemProcSI.Obra_itsi
                              AND ProcVinc.NumProc_PrVinc		= ItemProcSI.NumProc_itsi
                              AND ProcVinc.InsumoProc_PrVinc	= ItemProcSI.InsumoProc_itsi
                              AND ProcVinc.Item_PrVinc		    = ItemProcSI.Item_itsi
                              AND ProcVinc.Prod_PrVinc		    = ItemProcSI.Prod_itsi
                              AND ProcVinc.Contrato_PrVinc	    = ItemProcSI.Contrato_itsi
                              AND ProcVinc.Comp_PrVinc		    = ItemProcSI.Comp_itsi
                              AND ProcVinc.InsumoPL_PrVinc	    = ItemProcSI.InsumoPL_itsi
                              AND ProcVinc.PLMes_PrVinc		    = ItemProcSI.PLMes_itsi ", sqlWhere))
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the SiSaida rows that match the filtered ItemProcSI rows on the ten-column item key,
    ''' joined in a different column order with the same meaning.
    ''' </summary>
    Public Sub EliminarSiSaida(sqlWhere As String)

        Dim oSqlClientEntity As New SqlClientEntity

        Try

            oSqlClientEntity.ExecuteSql(String.Concat("DELETE FROM SiSaida
                               FROM Sisaida INNER JOIN ItemProcSi
                               ON  SiSaida.PLMes_sisai = ItemProcSI.PLMes_itsi
                               AND SiSaida.Contrato_sisai = ItemProcSI.Contrato_itsi
                               AND SiSaida.Comp_sisai = ItemProcSI.Comp_itsi
                               AND SiSaida.InsumoPL_sisai = ItemProcSI.InsumoPL_itsi
                               AND SiSaida.InsumoProc_sisai = ItemProcSI.InsumoProc_itsi
                               AND SiSaida.Item_sisai = ItemProcSI.Item_itsi
                               AND SiSaida.Prod_sisai = ItemProcSI.Prod_itsi
                               AND SiSaida.Empresa_sisai = ItemProcSI.Empresa_itsi
                               AND SiSaida.Obra_sisai = ItemProcSI.Obra_itsi
                               AND SiSaida.NumProc_sisai = ItemProcSI.NumProc_itsi ", sqlWhere))
        Catch ex As Exception
            Throw
        End Try

    End Sub


#End Region

End Class
